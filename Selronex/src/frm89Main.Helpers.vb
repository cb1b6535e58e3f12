' Helper half of the main form: it holds display constants and per-session state, and paints the
' front-panel imitation (lower LCD line, warning list, LEDs, switch images) from the last pump
' status kept in _Crnt. Most painting routines return at once while _Dialog.Activated is false, so
' nothing changes on an inactive dialog. The side windows are tracked across sessions by the
' IsAutoOpened flags in _Config: SaveDialogOpenedFlag records the open windows before
' CloseDialogAllExceptMe closes them, and LoadOwnerDialog later reopens the recorded ones and
' clears their flags. Manual commands either go through the _Stp queue or, when the link is
' aborted, over a short direct session. A BackgroundWorker stopwatch writes its text into
' _Crnt.StwInfo for UpdateStopwatch to show, and it can be started and stopped by changes in the
' pump operation mode.
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports Selronex.Stp
Imports Selronex.Stp.UI

Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

#Region " Definition "

  ''' <summary>
  ''' Fixed values for the main form, all exposed as Shared read-only properties so callers use
  ''' Def.X without an instance.
  ''' </summary>
  Private Class Def

    '===============================================
    ' Form
    '===============================================
    Friend Shared ReadOnly Property FormWidthMax() As Integer
      Get
        Return 850
      End Get
    End Property

    Friend Shared ReadOnly Property FormWidthMin() As Integer
      Get
        Return 370
      End Get
    End Property

    '===============================================
    ' LED
    '===============================================
    Friend Shared ReadOnly Property ImgLcdOff() As Image
      Get
        Return My.Resources.lcd_off
      End Get
    End Property
    Friend Shared ReadOnly Property ImgLcdOn() As Image
      Get
        Return My.Resources.lcd_on
      End Get
    End Property

    Friend Shared ReadOnly Property ImgSwStartOff() As Image
      Get
        Return My.Resources.sw_start_off
      End Get
    End Property
    Friend Shared ReadOnly Property ImgSwStartOn() As Image
      Get
        Return My.Resources.sw_start_on
      End Get
    End Property
    Friend Shared ReadOnly Property ImgSwStopOff() As Image
      Get
        Return My.Resources.sw_stop_off
      End Get
    End Property
    Friend Shared ReadOnly Property ImgSwStopOn() As Image
      Get
        Return My.Resources.sw_stop_on
      End Get
    End Property
    Friend Shared ReadOnly Property ImgSwOtherOff() As Image
      Get
        Return My.Resources.sw_other_off
      End Get
    End Property
    Friend Shared ReadOnly Property ImgSwOtherOn() As Image
      Get
        Return My.Resources.sw_other_on
      End Get
    End Property

    Friend Shared ReadOnly Property ImgLedSqOff() As Image
      Get
        Return My.Resources.led_sq_gray
      End Get
    End Property
    Friend Shared ReadOnly Property ImgLedSqOnGreen() As Image
      Get
        Return My.Resources.led_sq_green
      End Get
    End Property
    Friend Shared ReadOnly Property ImgLedSqOnRed() As Image
      Get
        Return My.Resources.led_sq_red
      End Get
    End Property

    Friend Shared ReadOnly Property ImgLedRdOff() As Image
      Get
        Return My.Resources.led_rd_gray
      End Get
    End Property
    Friend Shared ReadOnly Property ImgLedRdOnGreen() As Image
      Get
        Return My.Resources.led_rd_green
      End Get
    End Property
    Friend Shared ReadOnly Property ImgLedRdOnOrange() As Image
      Get
        Return My.Resources.led_rd_orange
      End Get
    End Property

    '===============================================
    ' LCD
    '===============================================
    Friend Shared ReadOnly Property ColorSwStrings() As Color
      Get
        Return Color.FromArgb(64, 64, 64)
      End Get
    End Property

    '===============================================
    ' Frame
    '===============================================
    Friend Shared ReadOnly Property CntInvalidOpr() As Integer
      Get
        Return 20
      End Get
    End Property

    '===============================================
    ' Initially Connect to Pump
    '===============================================
    Friend Shared ReadOnly Property CntFlash() As Integer
      Get
        Return 5
      End Get
    End Property
    Friend Shared ReadOnly Property MaxLinkStep() As Integer
      Get
        Return 7
      End Get
    End Property
    Friend Shared ReadOnly Property TextDisconnect() As String
      Get
        Return "Disconnect"
      End Get
    End Property
    Friend Shared ReadOnly Property TextLinkTo() As String
      Get
        Return "Link to >>"
      End Get
    End Property
    Friend Shared ReadOnly Property TextBroadCast() As String
      Get
        Return "Broad Cast Mode"
      End Get
    End Property

    '===============================================
    ' HTML Help File
    '===============================================
    Friend Shared ReadOnly Property FileHelpUser() As String
      Get
        Return "STPLink.chm"
      End Get
    End Property
    Friend Shared ReadOnly Property FileHelpServ() As String
      Get
        Return "STPLinkServ.chm"
      End Get
    End Property

    '===============================================
    ' Stopwatch Format
    '===============================================
    Friend Shared ReadOnly Property FmtStw(Optional ByVal ts As TimeSpan = Nothing) As String
      Get
        ' ss, mm and dd hold hours, minutes and seconds in that order. With no argument, ts is the
        ' zero TimeSpan and the result is "00''00'00.000". For 1 h 2 min 3.045 s the result is
        ' "01''02'03.045". Only the Hours component is used, so a span of 25 hours shows "01" in
        ' the first field.
        Dim ss As String = ts.Hours.ToString("D2")
        Dim mm As String = ts.Minutes.ToString("D2")
        Dim dd As String = ts.Seconds.ToString("D2")
        Dim ms As String = ts.Milliseconds.ToString("D3")
        Return String.Format("{0}''{1}'{2}.{3}", ss, mm, dd, ms)
      End Get
    End Property
  End Class
#End Region

#Region " Initialization "

  Partial Private Class Values
    Inherits Initialization

    ''' <summary>
    ''' Last pump status; the LED painter and the automatic stopwatch both read its operation mode,
    ''' and the LED painter also reads its failure fields.
    ''' </summary>
    Friend PumpSt As Protocol.Char.ModFonctWithWarning
    Friend RunInfo As Protocol.N1.RunInfo89
    Friend MsgIndex As Integer
    Friend ProcHelp As Process
    ''' <summary>
    ''' Stopwatch text written by ProcessStopwatch on the worker thread and read by UpdateStopwatch
    ''' after each ReportProgress.
    ''' </summary>
    Friend StwInfo As String
    ''' <summary>
    ''' Index of the pump operation mode seen on the previous ProcessStopwatchAuto call; comparing
    ''' it with the current index lets the stopwatch react only to changes of mode.
    ''' </summary>
    Friend StwSt As Integer

    Friend Sub New()
      ' The base class is sized by the number of ValueIndex members, and Initialize runs only
      ' after that base construction.
      MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
      Initialize()
    End Sub
  End Class

  '===============================================
  '===============================================
#End Region

#Region " Support "
  '===============================================
  ' LEDS
  '===============================================
  Private Sub UpdateIndicationLcdLower(ByVal Index As Integer, ByVal Num As Integer, ByVal Code As Integer, Optional ByVal TmsEnabled As Boolean = False, Optional ByVal TmsTemp As Integer = 0)
    If _Dialog.Activated = False Then
      Return
    End If
    ' Index is zero-based and shown one-based: Index 0 with Num 3 gives "1/3 " followed by the
    ' decoded failure code. With Num 0 the line shows the TMS temperature when TmsEnabled is set,
    ' and is blank otherwise.
    Dim Text As String = String.Empty
    If Num = 0 Then
      If TmsEnabled Then
        Text = String.Format("TMS TEMP: {0}deg C", TmsTemp.ToString)
      End If
    Else
      Text = String.Format("{0}/{1} {2}", (Index + 1).ToString, Num.ToString, Stp.Defined.Failure.Decode(Code, 20))
    End If
    lblLcdLo.Text = Text
  End Sub
  Private Sub UpdateLcdWarningMessageList(ByVal Num As Integer, ByVal Code() As Integer, Optional ByVal Other() As Integer = Nothing, Optional ByVal Extra() As Integer = Nothing)
    If _Dialog.Activated = False Then
      Return
    End If
    ' Zero or a negative count clears the list and hides the warning marker, so the Ent switch has
    ' nothing to reveal.
    If Num <= 0 Then
      lblWarnList.Text = String.Empty
      lblLcdWarn.Visible = False
      Return
    End If
    Dim builder As System.Text.StringBuilder = New System.Text.StringBuilder
    builder.AppendLine("Warning Message:")
    ' Only the first Num entries of Code are read, so Code must hold at least Num items; each
    ' entry is used as an index into Warning.Strings.
    For loop1 As Integer = 0 To (Num - 1) Step +1
      builder.AppendLine(Stp.Defined.Warning.Strings(Code(loop1)))
    Next loop1
    '***********************************************************
    If Other Is Nothing = False AndAlso Other.Length > 0 Then
      builder.AppendLine()
      builder.AppendLine("--------------------")
      builder.AppendLine("Other Warning Message:")
      For loop1 As Integer = 0 To (Other.Length - 1) Step +1
        builder.AppendLine(Stp.Defined.Failure.Decode(Other(loop1), 20))
      Next loop1
    End If
    '***********************************************************
    If Extra Is Nothing = False AndAlso Extra.Length > 0 Then
      builder.AppendLine()
      builder.AppendLine("--------------------")
      builder.AppendLine("Extra Warning Message:")
      For loop1 As Integer = 0 To (Extra.Length - 1) Step +1
        builder.AppendLine(Stp.Defined.Failure.Decode(Extra(loop1), 20))
      Next loop1
    End If
    '***********************************************************
    lblWarnList.Text = builder.ToString
    ' lblLcdWarn only marks that warnings exist; the full list in lblWarnList is shown while the
    ' Ent switch is held down.
    lblLcdWarn.Visible = True
  End Sub

  Private Sub UpdateIndicationLed(Optional ByVal IsCleared As Boolean = False)
    If _Dialog.Activated = False Then
      Return
    End If
    ' Cleared mode turns every LED dark: positions 0 and 1 use round images, while 2, 3 and 4 use
    ' square ones.
    If IsCleared Then
      _lblLedDev(2).Image = Def.ImgLedSqOff
      _lblLedDev(3).Image = Def.ImgLedSqOff
      _lblLedDev(4).Image = Def.ImgLedSqOff
      _lblLedDev(0).Image = Def.ImgLedRdOff
      _lblLedDev(1).Image = Def.ImgLedRdOff
      Return
    End If

    '***********************************************************
    If _Crnt.PumpSt.IsPowerFailureDetected Then
      _lblLedDev(2).Image = Def.ImgLedSqOff
    Else
      _lblLedDev(2).Image = Def.ImgLedSqOnGreen
    End If
    '***********************************************************
    If _Crnt.PumpSt.FailureNum > 0 Then
      _lblLedDev(4).Image = Def.ImgLedSqOnRed
    Else
      _lblLedDev(4).Image = Def.ImgLedSqOff
    End If
    '***********************************************************
    Select Case Array.IndexOf(Stp.Defined.PumpOpMode.Values, _Crnt.PumpSt.PumpOperationMode.Int32)
      Case 2
        _lblLedDev(0).Image = Def.ImgLedRdOnGreen
        _lblLedDev(3).Image = Def.ImgLedSqOff
        _lblLedDev(1).Image = Def.ImgLedRdOff
      Case 3
        _lblLedDev(0).Image = Def.ImgLedRdOff
        _lblLedDev(3).Image = Def.ImgLedSqOnGreen
        _lblLedDev(1).Image = Def.ImgLedRdOff
      Case 4
        _lblLedDev(0).Image = Def.ImgLedRdOff
        _lblLedDev(3).Image = Def.ImgLedSqOff
        _lblLedDev(1).Image = Def.ImgLedRdOnOrange
      Case Else
        _lblLedDev(0).Image = Def.ImgLedRdOff
        _lblLedDev(3).Image = Def.ImgLedSqOff
        _lblLedDev(1).Image = Def.ImgLedRdOff
    End Select
  End Sub
  Private Sub UpdateIndictionSwitchDown(ByVal Index As SwitchIndex)
    Select Case Index
      Case SwitchIndex.Start
        _lblSw(Index).Image = Def.ImgSwStartOn
      Case SwitchIndex.Stop
        _lblSw(Index).Image = Def.ImgSwStopOn
      Case SwitchIndex.Ent
        _lblSw(Index).Image = Def.ImgSwOtherOn
        ' Pressing Ent reveals the warning list only when lblLcdWarn shows that warnings exist.
        lblWarnList.Visible = lblLcdWarn.Visible
      Case Else
        _lblSw(Index).Image = Def.ImgSwOtherOn
    End Select
  End Sub
  Private Sub UpdateIndictionSwitchUp(ByVal Index As SwitchIndex)
    Select Case Index
      Case SwitchIndex.Start
        _lblSw(Index).Image = Def.ImgSwStartOff
      Case SwitchIndex.Stop
        _lblSw(Index).Image = Def.ImgSwStopOff
      Case SwitchIndex.Ent
        _lblSw(Index).Image = Def.ImgSwOtherOff
        ' Releasing Ent always hides the list again, so it stays visible only while the switch is
        ' held.
        lblWarnList.Visible = False
      Case Else
        _lblSw(Index).Image = Def.ImgSwOtherOff
    End Select
  End Sub

#Region " Other Dialog "
  Private Sub LoadDialogByKeyCode(ByVal keyCode As System.Windows.Forms.Keys)
    ' These shortcut windows open only in service mode; in user mode every key is ignored.
    If _IsServiceMode = False Then
      Exit Sub
    End If
    Dim Targe As Form = Nothing
    Select Case keyCode
      '===============================================
      Case Windows.Forms.Keys.B, Windows.Forms.Keys.D
        ' B and D end the method here, just as unlisted keys do in Case Else.
        Exit Sub
      '-----------------------------------------------
      Case Windows.Forms.Keys.A
        Targe = frm89Autotest
      Case Windows.Forms.Keys.M
        Targe = frm89MessageList
      Case Windows.Forms.Keys.U
        Targe = frm89Measure
      Case Windows.Forms.Keys.C
        Targe = frm89Camera
      Case Windows.Forms.Keys.E
        Targe = frm89Protocol
      Case Windows.Forms.Keys.V
        Targe = frm89DebugValue
      Case Windows.Forms.Keys.P
        Targe = frm89DebugParam
        '-----------------------------------------------
      Case Else
        Exit Sub
    End Select
    '===============================================
    UI.Obj.ShowDialog(Targe)
  End Sub
  Private Sub LoadOwnerDialog()
    ' Each block reopens a window only when its flag was stored as open. The flag is cleared
    ' first, so the window is reopened only once unless SaveDialogOpenedFlag marks it again.
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbMonitor)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbMonitor.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbControl)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbControl.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeOsc)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbScopeOsc.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeFft)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbScopefft.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbMemory)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbMemory.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.AmbHandle)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89AmbHandle.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMonitor)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89MtrMonitor.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMemory)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89MtrMemory.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvChart)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89MtrChart.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.Eeprom)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Eeprom.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.Sequence)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Sequence.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.Diagnostic)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Diagnostic.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.Inspection)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Inspection.Show()
      End If
    End With

    With _Config.Forms.Form(Stp.Defined.FormIndex.Autotest)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Autotest.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.MessageList)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89MessageList.Show()
      End If
    End With

    With _Config.Forms.Form(Stp.Defined.FormIndex.DebugValue)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89DebugValue.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.DebugParam)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89DebugParam.Show()
      End If
    End With

    With _Config.Forms.Form(Stp.Defined.FormIndex.Protocol)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Protocol.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.Camera)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Camera.Show()
      End If
    End With

    With _Config.Forms.Form(Stp.Defined.FormIndex.StpInfo)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Info.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.UserOption)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89UserOption.Show()
      End If
    End With

    With _Config.Forms.Form(Stp.Defined.FormIndex.MeasUser)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89Measure.Show()
      End If
    End With
    With _Config.Forms.Form(Stp.Defined.FormIndex.MeasServ)
      If .IsAutoOpened Then
        .IsAutoOpened = False
        frm89MeasureServ.Show()
      End If
    End With
  End Sub
  Private Sub CloseOwnerDialog()
    ' Flags must be saved before the windows are closed, because SaveDialogOpenedFlag reads
    ' Application.OpenForms, which no longer lists them afterwards.
    SaveDialogOpenedFlag()
    CloseDialogAllExceptMe()
  End Sub
  Private Sub SaveDialogOpenedFlag()
    ' Only sets flags for windows that are open; flags of closed windows keep their value, and
    ' LoadOwnerDialog is where they are cleared.
    For Each frm As Form In Application.OpenForms
      ' Select Case True compares each open form by identity with the default instance of each
      ' window class; forms that match none of them are skipped.
      Select Case True

        Case frm Is frm89Info
          _Config.Forms.Form(Stp.Defined.FormIndex.StpInfo).IsAutoOpened = True
        Case frm Is frm89UserOption
          _Config.Forms.Form(Stp.Defined.FormIndex.UserOption).IsAutoOpened = True

        Case frm Is frm89Measure
          _Config.Forms.Form(Stp.Defined.FormIndex.MeasUser).IsAutoOpened = True
        Case frm Is frm89MeasureServ
          _Config.Forms.Form(Stp.Defined.FormIndex.MeasServ).IsAutoOpened = True
          '-----------------------------------------------------------------
        Case frm Is frm89Autotest
          _Config.Forms.Form(Stp.Defined.FormIndex.Autotest).IsAutoOpened = True
        Case frm Is frm89MessageList
          _Config.Forms.Form(Stp.Defined.FormIndex.MessageList).IsAutoOpened = True
        Case frm Is frm89DebugValue
          _Config.Forms.Form(Stp.Defined.FormIndex.DebugValue).IsAutoOpened = True
        Case frm Is frm89DebugParam
          _Config.Forms.Form(Stp.Defined.FormIndex.DebugParam).IsAutoOpened = True
        Case frm Is frm89Protocol
          _Config.Forms.Form(Stp.Defined.FormIndex.Protocol).IsAutoOpened = True
        Case frm Is frm89Camera
          _Config.Forms.Form(Stp.Defined.FormIndex.Camera).IsAutoOpened = True
          '-----------------------------------------------------------------
        Case frm Is frm89AmbMonitor
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbMonitor).IsAutoOpened = True
        Case frm Is frm89AmbControl
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbControl).IsAutoOpened = True
        Case frm Is frm89AmbScopeOsc
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeOsc).IsAutoOpened = True
        Case frm Is frm89AmbScopefft
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeFft).IsAutoOpened = True
        Case frm Is frm89AmbMemory
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbMemory).IsAutoOpened = True
        Case frm Is frm89AmbHandle
          _Config.Forms.Form(Stp.Defined.FormIndex.AmbHandle).IsAutoOpened = True
          '-----------------------------------------------------------------
        Case frm Is frm89MtrMonitor
          _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMonitor).IsAutoOpened = True
        Case frm Is frm89MtrMemory
          _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMemory).IsAutoOpened = True
        Case frm Is frm89MtrChart
          _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvChart).IsAutoOpened = True
        Case frm Is frm89Eeprom
          _Config.Forms.Form(Stp.Defined.FormIndex.Eeprom).IsAutoOpened = True
        Case frm Is frm89Sequence
          _Config.Forms.Form(Stp.Defined.FormIndex.Sequence).IsAutoOpened = True
        Case frm Is frm89Diagnostic
          _Config.Forms.Form(Stp.Defined.FormIndex.Diagnostic).IsAutoOpened = True
        Case frm Is frm89Inspection
          _Config.Forms.Form(Stp.Defined.FormIndex.Inspection).IsAutoOpened = True
      End Select
    Next
  End Sub
  Private Sub CloseDialogAllExceptMe()
    Dim cnt As Integer = 0
StartLoop:
    cnt = Application.OpenForms.Count
    If cnt <= 1 Then
      Exit Sub
    End If
    ' Closing a form removes it from OpenForms and shifts the indexes, so after each Close the
    ' scan restarts from the top. The method ends once only one form is left.
    For loop1 As Integer = 0 To (cnt - 1) Step +1
      If Application.OpenForms(loop1) Is Me = False Then
        Application.OpenForms(loop1).Close()
        GoTo StartLoop
      End If
    Next
  End Sub
#End Region

#Region " Firmware Version Dialog "
  Private Sub LoadFwDialog()
    ' The link is marked aborted unless it already is and the loader is not linked; Processing is
    ' then set and tmrMsg started.
    If _Stp.IsAborted = False OrElse _Stp.IsLoaderLinked Then
      _Stp.IsAborted = True
    End If
    _Dialog.Processing = True
    tmrMsg.Start()
  End Sub
#End Region

#Region " Manual "
  Private Sub SendManual(ByVal Index As Integer)
    _btnManu(Index).Enabled = False
    _txtManu(Index).Text = String.Empty
    _lblManu(Index).Text = String.Empty
    ' The combo text becomes the newest history entry before it is stored as the command sent.
    UpdateComboBoxList(Index)
    _Stp.Data.Manual(Index).SetCommSent(_cboManu(Index).Text)
    ' While the link is aborted, the command is sent over a direct session: settings are reset,
    ' the port is opened, and the command is sent once, or repeatedly while the panel's repeat box
    ' stays checked. After the port is closed, the aborted flag is set again so the link returns
    ' to its earlier state.
    If _Stp.IsAborted Then
      InitializeCommSettings()
      _Stp.IsAborted = False
      _Stp.Open(True)
      Do
        ' Indexes 1 and 2 pick their own panel; any other index uses panel 0.
        Select Case Index
          Case 1 : _Stp.Data.Manual(1).SetReadParamDirect(txtManu01.Text) : _Stp.SendOnce(Protocol.ProcessIndex.Manual1, -1)
          Case 2 : _Stp.Data.Manual(2).SetReadParamDirect(txtManu02.Text) : _Stp.SendOnce(Protocol.ProcessIndex.Manual2, -1)
          Case Else : _Stp.Data.Manual(0).SetReadParamDirect(txtManu00.Text) : _Stp.SendOnce(Protocol.ProcessIndex.Manual0, -1)
        End Select
      Loop While _chkManu(Index).Checked
      _Stp.Close()
      _Stp.IsAborted = True
    Else
      ' On a live link the request is queued with True, while the repeat requests from
      ' UpdateIndication are queued with False.
      Select Case Index
        Case 1 : _Stp.Enqueue(Protocol.ProcessIndex.Manual1, True)
        Case 2 : _Stp.Enqueue(Protocol.ProcessIndex.Manual2, True)
        Case Else : _Stp.Enqueue(Protocol.ProcessIndex.Manual0, True)
      End Select
    End If
  End Sub
  Private Sub UpdateComboBoxList(ByVal Index As Integer)
    With _cboManu(Index)
      Dim Read As String = _cboManu(Index).Text
      ' The current text is put at the top and selected, then the first later entry with the same
      ' text is removed. With items "a","b" and text "b", the list becomes "b","a","b" and then
      ' "b","a". Only one duplicate is removed each call.
      .Items.Insert(0, Read)
      .SelectedIndex = 0
      If .Items.Count > 1 Then
        For loop1 As Integer = 1 To (.Items.Count - 1) Step +1
          If .Items(loop1).ToString = Read Then
            .Items.RemoveAt(loop1)
            Exit For
          End If
        Next loop1
      End If
    End With
  End Sub
  Private Sub UpdateIndication(ByVal Index As Integer, ByVal Value As Protocol.Base.Manual)
    ' Elapsed time of the last exchange, read from _Stp.Elapsed.
    Dim time As String = String.Format("{0} ms", _Stp.Elapsed.ElapsedMilliseconds)
    ' With chkSeq checked every reply is shown. The sent text is copied into the combo only while
    ' the send button is enabled, so a command being sent from this panel is not overwritten.
    ' Without chkSeq, a reply is shown only while the button is disabled, that is, after a send
    ' from this panel.
    If chkSeq.Checked Then
      If _btnManu(Index).Enabled Then
        _cboManu(Index).Text = Value.ReadSent
      End If
      _txtManu(Index).Text = Value.ReadReceived
      _lblManu(Index).Text = time
      ' The button becomes usable again only when repeat is off; during repeats it stays disabled.
      _btnManu(Index).Enabled = _chkManu(Index).Checked = False

    ElseIf _btnManu(Index).Enabled = False Then
      _txtManu(Index).Text = Value.ReadReceived
      _lblManu(Index).Text = time
      _btnManu(Index).Enabled = _chkManu(Index).Checked = False
    End If

    ' With repeat checked on a live link, each reply queues the next request, which keeps the
    ' command cycling until the box is cleared.
    If _Stp.IsAborted = False AndAlso _chkManu(Index).Checked Then
      Select Case Index
        Case 1 : _Stp.Enqueue(Protocol.ProcessIndex.Manual1, False)
        Case 2 : _Stp.Enqueue(Protocol.ProcessIndex.Manual2, False)
        Case Else : _Stp.Enqueue(Protocol.ProcessIndex.Manual0, False)
      End Select
    End If
  End Sub
#End Region

#Region " Stopwatch "
  Private Sub SetStopwatchVisible(ByVal Visible As Boolean)
    _Config.Main.StwVisible = Visible
    pnlStw.Visible = Visible
    ' Def.FmtStw with no argument resets the display to all zeros.
    lblStw.Text = Def.FmtStw
  End Sub
  Private Sub SetStopwatchAuto(ByVal IsAuto As Boolean)
    _Config.Main.StwAuto = IsAuto
    lblStwAuto.BackColor = If(IsAuto, UI.Defined.ColorStateNormal(False), UI.Defined.ColorStateOff)
    ' In automatic mode the manual button is disabled because ProcessStopwatchAuto starts and
    ' stops the worker.
    btnStw.Enabled = (IsAuto = False)
  End Sub

  Private Sub RunStopwatch(ByVal IsStarted As Boolean)
    If IsStarted Then
      btnStw.Image = My.Resources.icon_log_stop
      bgwStw.RunWorkerAsync()
    Else
      ' The button stays disabled until StopStopwatch runs, so it cannot restart the worker while
      ' it is still cancelling.
      btnStw.Enabled = False
      bgwStw.CancelAsync()
    End If
  End Sub
  Private Sub ProcessStopwatch()
    ' The zero reading is reported first so the display resets as soon as timing starts.
    _Crnt.StwInfo = Def.FmtStw
    bgwStw.ReportProgress(0)
    '============================================================
    Dim watch As Stopwatch = Stopwatch.StartNew
    ' Runs until CancelAsync sets CancellationPending. The 33 ms sleep gives about 30 updates per
    ' second. The text goes through _Crnt.StwInfo because ReportProgress carries only the value 0.
    While bgwStw.CancellationPending = False
      System.Threading.Thread.Sleep(33)
      _Crnt.StwInfo = Def.FmtStw(watch.Elapsed)
      bgwStw.ReportProgress(0)
    End While
  End Sub
  Private Sub UpdateStopwatch()
    If _Dialog.Activated = False Then
      Exit Sub
    End If
    lblStw.Text = _Crnt.StwInfo
  End Sub
  Private Sub StopStopwatch()
    If _Dialog.Activated Then
      With btnStw
        .Image = My.Resources.icon_log_start
        ' The button is re-enabled only outside automatic mode, which keeps it consistent with
        ' SetStopwatchAuto.
        .Enabled = _Config.Main.StwAuto = False
      End With
    End If
  End Sub

  Private Sub ProcessStopwatchAuto()
    ' Returning early also skips the StwSt update, so the next active call compares against the
    ' last mode seen while the form was active.
    If _Dialog.Activated = False OrElse _Config.Main.StwAuto = False Then
      Exit Sub
    End If
    Dim AutoSt As Integer = Array.IndexOf(Stp.Defined.PumpOpMode.Values, _Crnt.PumpSt.PumpOperationMode.Int32)
    ' While idle, the worker starts only on a change of mode: into position 2 from position 0, or
    ' into position 4 from position 3. Going from 1 to 2, for example, does not start it, because
    ' the previous position must be 0. While busy, the worker is cancelled once the mode leaves
    ' the position it was started in: from 2 to 0 cancels, and from 2 to 2 keeps it running.
    If bgwStw.IsBusy = False Then
      Select Case AutoSt
        Case 2
          If _Crnt.StwSt = 0 Then
            bgwStw.RunWorkerAsync()
          End If
        Case 4
          If _Crnt.StwSt = 3 Then
            bgwStw.RunWorkerAsync()
          End If
      End Select
    Else
      Select Case _Crnt.StwSt
        Case 2
          If AutoSt <> 2 Then
            bgwStw.CancelAsync()
          End If
        Case 4
          If AutoSt <> 4 Then
            bgwStw.CancelAsync()
          End If
      End Select
    End If
    ' The current position is stored on every active call, so each check above sees only the
    ' previous position and reacts to changes, not to a steady mode.
    _Crnt.StwSt = AutoSt
  End Sub
#End Region

#End Region

End Class
