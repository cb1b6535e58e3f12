' Shows the decoded contents of each kind of received protocol message on this debug form, using
' one UpdateMeasurementValue overload per message type. The compiler picks the overload from the
' static type of the argument the caller passes. Each overload copies the message's fields into
' its own group of labels and formats numbers as it goes. It then paints that group's status label
' or labels with Stp.UI.Defined.ColorNormal and stores 5 in the message's slot of the shared _Cnt,
' keyed by ItemIndex. Labels are written before the status and counter, so an exception while
' reading a field leaves earlier labels changed but the status colour and counter untouched.
Partial Public Class frm89DebugValue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives each overload below its own slot in _Cnt; the values run from 0 to 8 with no gaps, one
    ''' per message type handled here.
    ''' </summary>
    Private Enum ItemIndex
        N1 = 0
        Sy = 1
        N0 = 2
        D = 3
        E = 4
        N7 = 5
        Mw = 6
        M = 7
        F = 8
    End Enum

#Region " Update Value "
    ''' <summary>
    ''' Peak and plus/minus current fields cover five axes at indices 0 to 4 (Xh, Yh, Xb, Yb, Z
    ''' going by the label names), while the vibration and angle arrays cover three (H, B, Z). "F1"
    ''' gives one decimal and "F2" two in the current culture, so a current of 1.2371 shows as
    ''' "1.24".
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.N1.RunInfo89)
        With Value
            lblN1AmbPeakXh.Text = .AmbPeak(0).SignedFsvConverted.ToString("F1")
            lblN1AmbPeakYh.Text = .AmbPeak(1).SignedFsvConverted.ToString("F1")
            lblN1AmbPeakXb.Text = .AmbPeak(2).SignedFsvConverted.ToString("F1")
            lblN1AmbPeakYb.Text = .AmbPeak(3).SignedFsvConverted.ToString("F1")
            lblN1AmbPeakZ.Text = .AmbPeak(4).SignedFsvConverted.ToString("F1")
            lblN1AmbCrntXhP.Text = .AmbCurrentPlus(0).SignedDivided.ToString("F2")
            lblN1AmbCrntYhP.Text = .AmbCurrentPlus(1).SignedDivided.ToString("F2")
            lblN1AmbCrntXbP.Text = .AmbCurrentPlus(2).SignedDivided.ToString("F2")
            lblN1AmbCrntYbP.Text = .AmbCurrentPlus(3).SignedDivided.ToString("F2")
            lblN1AmbCrntZP.Text = .AmbCurrentPlus(4).SignedDivided.ToString("F2")
            lblN1AmbCrntXhM.Text = .AmbCurrentMinus(0).SignedDivided.ToString("F2")
            lblN1AmbCrntYhM.Text = .AmbCurrentMinus(1).SignedDivided.ToString("F2")
            lblN1AmbCrntXbM.Text = .AmbCurrentMinus(2).SignedDivided.ToString("F2")
            lblN1AmbCrntYbM.Text = .AmbCurrentMinus(3).SignedDivided.ToString("F2")
            lblN1AmbCrntZM.Text = .AmbCurrentMinus(4).SignedDivided.ToString("F2")
            lblN1AmbVibHr.Text = .AmbVibR(0).SignedDivided.ToString("F1")
            lblN1AmbVibHq.Text = .AmbVibQ(0).SignedDivided.ToString("F1")
            lblN1AmbVibBr.Text = .AmbVibR(1).SignedDivided.ToString("F1")
            lblN1AmbVibBq.Text = .AmbVibQ(1).SignedDivided.ToString("F1")
            lblN1AmbVibZr.Text = .AmbVibR(2).SignedDivided.ToString("F1")
            lblN1AmbVibZq.Text = .AmbVibQ(2).SignedDivided.ToString("F1")
            lblN1AmbVibH.Text = .AmbVibration(0).ToString("F1")
            lblN1AmbVibB.Text = .AmbVibration(1).ToString("F1")
            lblN1AmbVibZ.Text = .AmbVibration(2).ToString("F1")
            lblN1AmbAngleH.Text = .AmbAngle(0).ToString("F1")
            lblN1AmbAngleB.Text = .AmbAngle(1).ToString("F1")
            lblN1AmbAngleZ.Text = .AmbAngle(2).ToString("F1")
            ' Temperatures and link power use the parameterless ToString, so they appear in
            ' default format with no fixed decimal count.
            lblN1TempMtr.Text = .MtrMotorTemp.Signed.ToString            '本体
            lblN1TempCtrl.Text = .MtrCtrlTemp.Signed.ToString            'コントローラ
            lblN1LinkVolt.Text = .MtrLinkVoltage.SignedDivided.ToString("F1")
            lblN1LinkCrnt.Text = .MtrLinkCurrent.SignedDivided.ToString("F1")
            lblN1LinkPwr.Text = .MtrLinkPower.Signed.ToString
            lblN1SpdMtr.Text = .MtrSpeed.Hz.ToString("F1")             '回転数
            lblN1SpdSpv.Text = .SpvCurrentSpeed.Hz.ToString("F1")
            lblN1PumpId.Text = .MtrPumpIdResistor.Int16.ToString       'IDタイプ
        End With

        'Set status of receive item
        lblItem10104a.BackColor = Stp.UI.Defined.ColorNormal
        lblItem10104b.BackColor = Stp.UI.Defined.ColorNormal

        ' Set only after every label above has been written, so the counter is refreshed only once
        ' the whole message has been shown.
        Me._Cnt(ItemIndex.N1) = 5
    End Sub

    ''' <summary>
    ''' Unlike the N1 overload, the peak and current fields supply their own ConvertedText, so their
    ''' formatting is decided by the message type rather than here.
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.Measure)
        With Value
            lblSyAmbPeakXh.Text = .AmbPeak(0).ConvertedText
            lblSyAmbPeakYh.Text = .AmbPeak(1).ConvertedText
            lblSyAmbPeakXb.Text = .AmbPeak(2).ConvertedText
            lblSyAmbPeakYb.Text = .AmbPeak(3).ConvertedText
            lblSyAmbPeakZ.Text = .AmbPeak(4).ConvertedText
            lblSyAmbCrntXhP.Text = .AmbCurrentPlus(0).ConvertedText
            lblSyAmbCrntYhP.Text = .AmbCurrentPlus(1).ConvertedText
            lblSyAmbCrntXbP.Text = .AmbCurrentPlus(2).ConvertedText
            lblSyAmbCrntYbP.Text = .AmbCurrentPlus(3).ConvertedText
            lblSyAmbCrntZP.Text = .AmbCurrentPlus(4).ConvertedText
            lblSyAmbCrntXhM.Text = .AmbCurrentMinus(0).ConvertedText
            lblSyAmbCrntYhM.Text = .AmbCurrentMinus(1).ConvertedText
            lblSyAmbCrntXbM.Text = .AmbCurrentMinus(2).ConvertedText
            lblSyAmbCrntYbM.Text = .AmbCurrentMinus(3).ConvertedText
            lblSyAmbCrntZM.Text = .AmbCurrentMinus(4).ConvertedText
            lblSyTempTms.Text = .TempTms.Signed.ToString()                   'TMS
            lblSyTempMtr.Text = .TempMotor.Signed.ToString()                '本体
            lblSyTempCtrl.Text = .TempCtrl.Signed.ToString()                 'コントローラ
            lblSyLinkVolt.Text = .LinkVoltage.Unsigned.ToString()
            lblSyLinkCrnt.Text = .LinkCurrent.UnsignedDivided.ToString("F1")
            ' "F0" rounds the speed to a whole number, so 499.6 shows as "500".
            lblSySpdMtr.Text = .SpeedMotorDriver.Hz.ToString("F0")           '回転数(モータ)
            lblSySpdSpv.Text = .SpeedSupervisor.Hz.ToString("F0")            '回転数(上位)
            lblSyPumpId.Text = .PumpIdResistor.Signed.ToString()             'IDタイプ
            lblSySensRa.Text = .SensitivityRadial.Signed.ToString()
            lblSySensAx.Text = .SensitivityAxial.Signed.ToString()
            lblSySensCr.Text = .SensitivityCurrent.SignedDivided.ToString("F1")
        End With

        'Set status of receive item
        lblItemSy0.BackColor = Stp.UI.Defined.ColorNormal
        lblItemSy1.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.Sy) = 5
    End Sub

    ''' <summary>
    ''' The R and Q components are shown as raw signed integers with no division, whereas the N1
    ''' overload shows its R/Q values divided and to one decimal; only the combined Vib and Angle
    ''' values get "F1" here.
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.N0.Vibration)
        With Value
            lblN0AmbVibHr.Text = .VibR(0).Signed.ToString()
            lblN0AmbVibHq.Text = .VibQ(0).Signed.ToString()
            lblN0AmbVibBr.Text = .VibR(1).Signed.ToString()
            lblN0AmbVibBq.Text = .VibQ(1).Signed.ToString()
            lblN0AmbVibZr.Text = .VibR(2).Signed.ToString()
            lblN0AmbVibZq.Text = .VibQ(2).Signed.ToString()
            lblN0AmbVibH.Text = .Vib(0).ToString("F1")
            lblN0AmbVibB.Text = .Vib(1).ToString("F1")
            lblN0AmbVibZ.Text = .Vib(2).ToString("F1")
            lblN0AmbAngleH.Text = .Angle(0).ToString("F1")
            lblN0AmbAngleB.Text = .Angle(1).ToString("F1")
            lblN0AmbAngleZ.Text = .Angle(2).ToString("F1")
        End With

        'Set status of receive item
        lblItem00008.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.N0) = 5
    End Sub

    ''' <summary>
    ''' Reads the Unsigned views of the temperature and pump ID fields, where the Measure overload
    ''' reads Signed views of the same quantities.
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.MeasureD)
        With Value
            lblDTempTms.Text = .TempTms.Unsigned.ToString()            'TMS
            lblDTempMtr.Text = .TempMotor.Unsigned.ToString()          '本体
            lblDLinkVolt.Text = .LinkVoltage.Unsigned.ToString("F0")
            lblDLinkCrnt.Text = .LinkCurrent.UnsignedDivided.ToString("F1")
            lblDSpdMtr.Text = .SpeedMotorDriver.Hz.ToString("F0")        '回転数(モータ)
            lblDSpdCrnt.Text = .SpeedSupervisor.Hz.ToString("F0")       '回転数(上位)
            lblDPumpId.Text = .PumpIdResistor.Unsigned.ToString()        'IDタイプ
        End With

        'Set status of receive item
        lblItemD.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.D) = 5
    End Sub

    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.MotorTemp)
        With Value
            lblETempMtr.Text = .Value.Signed.ToString            '本体
        End With

        'Set status of receive item
        lblItemE.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.E) = 5
    End Sub

    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.N7.DpuRunningInfo)
        With Value
            lblN7TempMtr.Text = .TempMotor.Signed.ToString
            lblN7TempCtrl.Text = .TempCtrl.Signed.ToString
            ' Link voltage uses the parameterless ToString, so its decimal count varies with the
            ' value, while the currents beside it are fixed at one decimal.
            lblN7LinkVolt.Text = .LinkVoltage.SignedDivided.ToString
            lblN7LinkCrnt.Text = .LinkCurrent.SignedDivided.ToString("F1")
            lblN7LinkPwr.Text = .LinkPower.Signed.ToString
            lblN7MaxCrnt.Text = .MaximumLinkCurrent.SignedDivided.ToString("F1")
        End With

        'Set status of receive item
        lblItem70012.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.N7) = 5
    End Sub

    ''' <summary>
    ''' The first 8 characters of ReadCommData are skipped, and the rest is shown as the message
    ''' with its character count as the length, so a 12-character ReadCommData yields a 4-character
    ''' message and a length of "4". A string shorter than 8 characters makes Substring throw
    ''' ArgumentOutOfRangeException before the status colour and counter are set.
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.ModFonctWithWarning)
        With Value
            lblMwMode.Text = .PumpOperationMode.Signed.ToString()  'モード
            ' WarningCode is shown through its Hex text as supplied, with no formatting here.
            lblMwWarn.Text = .WarningCode.Hex                     '警告コード
            lblMwNum.Text = .MessageNum.Signed.ToString()          'メッセージナンバー
            lblMwLen.Text = .ReadCommData.Substring(8).Length.ToString     '長さ
            lblMwMsg.Text = .ReadCommData.Substring(8)              'メッセージ
        End With

        'Set status of receive item
        lblItemMsg0.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.Mw) = 5
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the overload above but skips only the first 4 characters of
    ''' ReadCommData, so 10 characters give a 6-character message and length "6"; fewer than 4
    ''' characters throws.
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.ModFonct)
        With Value
            lblMMode.Text = .PumpOperationMode.Signed.ToString()    'モード
            lblMNum.Text = .MessageNum.Signed.ToString()           'メッセージナンバー
            lblMLen.Text = .ReadCommData.Substring(4).Length.ToString      '長さ
            lblMMsg.Text = .ReadCommData.Substring(4)               'メッセージ
        End With

        'Set status of receive item
        lblItemMsg1.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.M) = 5
    End Sub

    ''' <summary>
    ''' Skips the first 2 characters of ReadCommData for the message and its length; a ReadCommData
    ''' of exactly 2 characters gives an empty message and a length of "0".
    ''' </summary>
    Private Sub UpdateMeasurementValue(ByVal Value As Stp.Protocol.Char.FailMessage)
        With Value
            lblFNum.Text = .MessageNum.Signed.ToString()           'メッセージナンバー
            lblFLen.Text = .ReadCommData.Substring(2).Length.ToString      '長さ
            lblFMsg.Text = .ReadCommData.Substring(2)               'メッセージ
        End With

        'Set status of receive item
        lblItemMsg2.BackColor = Stp.UI.Defined.ColorNormal

        Me._Cnt(ItemIndex.F) = 5
    End Sub
#End Region

End Class
