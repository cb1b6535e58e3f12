Namespace Conv
    ''' <summary>
    ''' Values are implicit and sequential, matching the 00 to 24 numbering in the comments.
    ''' Inserting a member shifts every later value.
    ''' </summary>
    Public Enum TypeIndex As Integer
        None                        ' 00 how to take heex and how to express
        Ascii                       ' 01 no operation on ascii
        Bin                         ' 02 no operation on bin
        Int16                       ' 03 Int16 no convert
        ''' <summary>
        ''' Per its comment, a raw 235 reads as 23.5, and the Int16 range spans -3276.8 to 3276.7.
        ''' </summary>
        Int16Div10                  ' 04 Int16 Div 10     (Degree Celsius)
        Int16Div100                 ' 05 Int16 Div 100    (Percentage decimal-2, Degree Celsius decimal-2, Millivolts)
        Int16Div1000                ' 06 Int16 Div 1000   (Hysterisis range)
        Int16Div10000               ' 07 Int16 Div 10000  (Leakage Rate)
        Int16Div100000              ' 08 Int16 Div 100000 (Leakage Rate)
        Int16Div1000000             ' 09 Int16 Div 1000000 (decimal-6)
        Int16Div10000000            ' 10 Int16 Div 10000000 (decimal-7)
        UInt16                      ' 11 UInt16 no convert
        UInt16Div10                 ' 12 UInt16 Div 10 (Dwell Time, Interstage Timer, Warm Up Time)                 (Seconds)
        UInt16Div100                ' 13 UInt16 Div 100 (Interstage Timer, Squeeze Thres                             (Seconds, % base load)
        UInt16Div1000               ' 14 UInt16 Div 1000
        UInt16Div10000              ' 15 UInt16 Div 10000
        UInt16Div100000             ' 16 UInt16 Div 100000
        UInt16Div1000000            ' 17 UInt16 Div 1000000
        UInt16Div10000000           ' 18 UInt16 Div 10000000
        Int16Mag10                  ' 19 SInt Magnification x 10
        Int16Mag100                 ' 20 SInt Magnification x 100
        Int16Mag1000                ' 21 SInt Magnification x 1000
        UInt16Mag10                 ' 22 UInt Magnification x 10
        UInt16Mag100                ' 23 UInt Magnification x 100
        UInt16Mag1000               ' 24 UInt Magnification x 1000
        ''' <summary>
        ''' The sequence continues unnumbered from here: EnableActive is 25 and BinHex is 44.
        ''' </summary>
        EnableActive
        DisableActive
        FlagImbalance
        FlagTuning
        MdTestRsLsCheckDisable
        OpPort
        BaudRate
        Parity
        DriverType
        Q15
        Q14
        IntegrationGain
        EtmpEtmp
        EtmpByte
        ByteByte
        HexHex
        ByteBin
        HexBin
        BinByte
        BinHex
        ''' <summary>
        ''' Word types of the program's EEPROM and shared-memory item tables that no member above
        ''' describes: value ranges (Byte30_120: 30 to 120), range checks and fixed-point gains.
        ''' </summary>
        BoundCheck26
        Byte30_120
        ByteP100_P400_DEF0
        ByteM50_P50_DEF100
        PeakFrequencyDB0_100
        PeakFrequencyDB14_218
        UnsignedFx1314
        UnsignedFx0214
        UnsignedFx1501
        UnsignedFx1000
        UnsignedFx1100
        SignedFx1000
    End Enum
End Namespace
