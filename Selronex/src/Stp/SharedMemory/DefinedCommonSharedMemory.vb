Option Explicit On 

Namespace Stp.SharedMemory


    ' 共有メモリの種別
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '
    Public Enum AddressIndex
        ''' <summary>
        ''' Values run 0 to 3, with ROM at even values and RAM at odd values.
        ''' </summary>
        M3Rom = 0
        M3Ram
        C28Rom
        C28Ram
    End Enum

    Public Enum DataIndex
        CommRom = 0
        CommRam
        FileRom
        FileRam
        ''' <summary>
        ''' None is 4, the value just past the four real data kinds.
        ''' </summary>
        None
    End Enum

    '********  共有メモリブロックのID  ********'
    Public Enum BlockIndex As Integer
        ''' <summary>
        ''' Implicit values run 0 to 8 in declaration order, so inserting a block shifts the ID of
        ''' every later block.
        ''' </summary>
        IdCommand = 0
        StatusMesurement
        Pump
        Driver
        Security
        Rotation
        [Option]
        Reserved
        LogData
    End Enum


    '/****************************************************************************/
    '/*   測定データ取得No. : CIDD_TR_GET_MEASURE_ITEM_NO にのみ使用             */
    '/*                       （暫定定義：2013.01.31時点）                       */
    '/****************************************************************************/
    Public Enum MeasurementItemIndex
        ''' <summary>
        ''' Each value is its channel number minus one. For example, PumpIdResistor is 10 for Ch.B
        ''' (11), and Reserved15 is 15 for Ch.10 (16).
        ''' </summary>
        DriverSpeed         'Ch.1       ' 0:DR回転速度
        LinkCurrent         'Ch.2       ' 1:リンク電流
        LinkVoltage         'Ch.3       ' 2:リンク電圧
        LinkPower           'Ch.4       ' 3:リンク電力
        PhaseCurrentU       'Ch.5       ' 4:相電流Uピーク
        PhaseCurrentV       'Ch.6       ' 5:相電流Vピーク
        PhaseCurrentW       'Ch.7       ' 6:相電流Wピーク (未使用)
        MotorTemp           'Ch.8       ' 7:モータ温度    (未使用)
        CtrlTemp            'Ch.9       ' 8:コントローラ温度  (未使用)
        BaseTemp            'Ch.A       ' 9:ベース温度        (未使用)
        PumpIdResistor      'Ch.B       ' 10:モータID抵抗(未使用)

        ''' <summary>
        ''' The reserved members only hold their positions, and each name ends in its own value.
        ''' </summary>
        Reserved11          'Ch.C       ' 11:予約
        Reserved12          'Ch.D       ' 12:予約
        Reserved13          'Ch.E       ' 13:予約
        Reserved14          'Ch.F       ' 14:予約
        Reserved15          'Ch.10      ' 15:予約
        Reserved16          'Ch.11      ' 16:予約
        Reserved17          'Ch.12      ' 17:予約
        Reserved18          'Ch.13      ' 18:予約
        Reserved19          'Ch.14      ' 19:予約
        Reserved20          'Ch.15      ' 20:予約
        Reserved21          'Ch.16      ' 21:予約
        Reserved22          'Ch.17      ' 22:予約
        Reserved23          'Ch.18      ' 23:予約
    End Enum


End Namespace
