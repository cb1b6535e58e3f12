' Builds the status strip and option menu of the AMB scope form, loads the saved configuration
' into the console controls, and drives the form's communication steps. A working copy of the
' configuration lives in _Crnt.Conf from InitializeConfig until EndDialogProc copies it back into
' _Config and saves it. BeginCommProc records the step in _Dialog.ProcIndex and calls PrepareComm,
' which queues the protocol request for that step on either the AMB handle path or the direct
' AmbScope89 path. EndCommProc handles a finished or failed step, drawing received scope data and,
' with Repeat checked, starting the next setting write. ApplyCurrentSetting and
' MakeCommStringsScopeSetting turn the console controls into the hex parameter string that a
' setting write sends.
Option Strict On
Option Explicit On
Option Infer Off

Partial Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form

#Region " Private Method [Initialization] - frm89AmbScopeOsc "
    ''' <summary>
    ''' Fills the status strip in a fixed item order and hooks the menu and slider handlers. The
    ''' Item(n) lookups below and AdjustDrawingArea's DropDownItems(3) depend on these positions, so
    ''' inserting or reordering items shifts every one of them.
    ''' </summary>
    Private Sub InitializeStatusStrip()

        '--- ProgressBar
        With tspbProg
            ' The progress bar starts hidden at zero. BeginCommProc resets it through
            ' UpdateProgressValue, and EndCommProc hides it again.
            .AutoToolTip = False
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        '--- Status
        With tsslSt(0)
            ' The three state lamps are fixed 12-pixel labels with no text that show only an
            ' unscaled icon; their meaning is carried in the tooltip. ApplyCurrentSetting hides
            ' lamp 2 whenever the AMB handle is used.
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "AMB Process Started"
            .Width = 12
        End With
        With tsslSt(1)
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "AMB Process Completed"
            .Width = 12
        End With
        With tsslSt(2)
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "Scope Data Ready"
            .Width = 12
        End With

        '--- Message
        With tsslMsg
            .AutoToolTip = False
            .Text = String.Empty
        End With

        '--- Information
        With tsslInfo
            .AutoToolTip = False
            .Text = String.Empty
        End With

        '--- Option ( 00.AMB Handle 01.Initialization ... )
        With tsddbOpt
            .AutoToolTip = False
            .Text = "&Option"
            .DropDownItems.Clear()
            ' Drop-down positions are 0 handle toggle, 1 initialization, 2 separator, 3
            ' drawing-area submenu, 4 separator, 5 window submenu, 6 separator, 7 folder, 8 load
            ' and 9 save.
            .DropDownItems.AddRange( _
            New ToolStripItem() { _
            New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .CheckOnClick = True, _
                                        .Text = "AMB Handle Used"}, _
            New ToolStripMenuItem With {.AutoToolTip = False, _
                                        .Text = "Initialization"}, _
            New ToolStripSeparator, _
            New ToolStripMenuItem With {.AutoToolTip = False, .BackColor = Color.Transparent, _
                                        .Image = My.Resources.icon_display, _
                                        .Text = "Number Of Darwing Area"}, _
            New ToolStripSeparator, _
            New ToolStripMenuItem With {.AutoToolTip = False, _
                                        .Image = My.Resources.icon_fft, _
                                        .Text = "Window Function"}, _
            New ToolStripSeparator, _
            New ToolStripMenuItem With {.AutoToolTip = False, _
                                        .Image = My.Resources.icon_folder, _
                                        .Text = "Folder Open"}, _
            New ToolStripMenuItem With {.AutoToolTip = False, _
                                        .Image = My.Resources.icon_file_load, _
                                        .Text = "File Load"}, _
            New ToolStripMenuItem With {.AutoToolTip = False, _
                                        .Image = My.Resources.icon_file_save, _
                                        .Text = "File Save"}})
            With .DropDownItems
                '--- 0.AMB Handle
                With DirectCast(.Item(0), ToolStripMenuItem)
                    ' Only this top-level item has CheckOnClick, so its check mark flips on each
                    ' click; the other items are plain commands.
                    AddHandler .Click, AddressOf tsmiOptHandle_Click
                End With
                '--- 1.Initialization
                With DirectCast(.Item(1), ToolStripMenuItem)
                    AddHandler .Click, AddressOf tsmiOptInit_Click
                End With
                '--- 3.Number Of Darwing Area
                With DirectCast(.Item(3), ToolStripMenuItem)
                    '--- Sub Menu
                    With .DropDownItems
                        .Clear()
                        ' The submenu texts come from Def.DrawingAreaNum, the same table that
                        ' InitializeConfig and AdjustDrawingArea use, so item 0 holds the Dual
                        ' count and item 1 the Quad count. AdjustDrawingArea sets their check
                        ' marks by hand because CheckOnClick is not set.
                        .AddRange( _
                        New ToolStripItem() { _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, _
                                                    .Text = Def.DrawingAreaNum(MenuOptAreaIndex.Dual).ToString}, _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, _
                                                    .Text = Def.DrawingAreaNum(MenuOptAreaIndex.Quad).ToString}})

                        With DirectCast(.Item(0), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptArea2_Click
                        End With
                        With DirectCast(.Item(1), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptArea4_Click
                        End With
                    End With
                    '--- END_Sub Menu
                End With
                '--- 5.Window Function
                With DirectCast(.Item(5), ToolStripMenuItem)
                    '--- Sub Menu
                    With .DropDownItems
                        .Clear()
                        ' The first window entry starts checked. Entries 0 to 3 map in order to
                        ' the Rect, Ham, Han and Flat handlers below, so the order of the Strings
                        ' table must match them.
                        .AddRange( _
                        New ToolStripItem() { _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = True, _
                                                    .Text = Stp.Defined.FftWindow.Strings(0)}, _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, _
                                                    .Text = Stp.Defined.FftWindow.Strings(1)}, _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, _
                                                    .Text = Stp.Defined.FftWindow.Strings(2)}, _
                        New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, _
                                                    .Text = Stp.Defined.FftWindow.Strings(3)}})

                        With DirectCast(.Item(0), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptWinRect_Click
                        End With
                        With DirectCast(.Item(1), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptWinHam_Click
                        End With
                        With DirectCast(.Item(2), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptWinHan_Click
                        End With
                        With DirectCast(.Item(3), ToolStripMenuItem)
                            AddHandler .Click, AddressOf tsmiOptWinFlat_Click
                        End With
                    End With
                    '--- END_Sub Menu
                End With
                '--- 7.Folder Open
                With DirectCast(.Item(7), ToolStripMenuItem)
                    AddHandler .Click, AddressOf tsmiOptFolder_Click
                End With
                '--- 8.File Load
                With DirectCast(.Item(8), ToolStripMenuItem)
                    AddHandler .Click, AddressOf tsmiOptLoad_Click
                End With
                '--- 9.File Save
                With DirectCast(.Item(9), ToolStripMenuItem)
                    AddHandler .Click, AddressOf tsmiOptSave_Click
                End With
            End With
        End With

        With stsInfo
            .Items.Clear()
            .Items.AddRange( _
            New ToolStripItem() { _
            tsslSt(0), tsslSt(1), tsslSt(2), tspbProg, tsslMsg, _
            New ToolStripStatusLabel With {.AutoToolTip = False, .Spring = True, .Text = String.Empty}, _
            tsslInfo, tsddbOpt, _
            New ToolStripControlHost(New TrackBar With {.BackColor = Stp.UI.Defined.ColorStatusStrip, _
                                                        .Maximum = 100, .Minimum = 25, _
                                                        .Orientation = Orientation.Horizontal, _
                                                        .TickStyle = TickStyle.None, _
                                                        .Value = Convert.ToInt32(Me.Opacity * 100), _
                                                        .Width = 50}) With {.AutoToolTip = False, _
                                                                            .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider}})

            ' Items(8) is the slider host, the ninth entry in the AddRange list above.
            With DirectCast(.Items(8), ToolStripControlHost) ' Opacity
                AddHandler DirectCast(.Control, TrackBar).Scroll, AddressOf trbOpacity_Scroll
            End With
            With DirectCast(Me.stsInfo, Control)
                .AutoSize = False
                .BackColor = Stp.UI.Defined.ColorStatusStrip
                .Font = Stp.UI.Defined.Font(8.0F)
                .BringToFront()
            End With
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
        End With
    End Sub

    ''' <summary>
    ''' True replaces _Config.AmbScopeOsc with a newly constructed object, and False calls
    ''' Initialize on the existing one. _Crnt.Conf then becomes the working copy that the rest of
    ''' the form edits, and every stored value is pushed into the console controls.
    ''' </summary>
    Private Sub InitializeConfig(ByVal IsInitialized As Boolean)
        If IsInitialized Then
            _Config.AmbScopeOsc = New Stp.Config.AmbScopeOsc
        Else
            _Config.AmbScopeOsc.Initialize(_Config.AmbScopeOsc, Nothing)
        End If
        _Crnt.Conf = Stp.Defined.Method.CloneDeep(Of Stp.Config.AmbScopeOsc)(_Config.AmbScopeOsc)

        With _Crnt
            ' _Crnt.IsHandleUsed is the live flag that the option menu works with.
            ' ApplyCurrentSetting and EndDialogProc copy it back into Conf.
            .IsHandleUsed = .Conf.IsHandleUsed
            With .Conf
                .SetMaxNumDivMag(.MaxNumDivMag)
                .SetMaxNumDivTime(.MaxNumDivTime)
                .SetMaxNumDivDb(.MaxNumDivDb)
                .SetMaxNumDivFrq(.MaxNumDivFrq)

                '--- Init.
                If .MaxNumDrawingArea = Def.DrawingAreaNum(MenuOptAreaIndex.Quad) Then
                    AdjustDrawingArea(MenuOptAreaIndex.Quad)
                Else
                    AdjustDrawingArea(MenuOptAreaIndex.Dual)
                End If

                UpdateIndicationAmbHandle()

                chkRepeat.Checked = .IsRepeated
                chkSpct.Checked = .IsSpctrum

                ' The decibel division is restored from channel 0's index only.
                UpdateIndicationDecibelDiv(0, _Crnt.Conf.Ch(0).DecibelIndex)

                ' Each SelectedIndex assignment is wrapped because a ComboBox throws
                ' ArgumentOutOfRangeException for an index outside its items. A bad stored channel
                ' index therefore leaves that combo unchanged instead of stopping the load. The
                ' assignments run from channel 5 down to 0.
                Try : _cboSig(5).SelectedIndex = CInt(.Ch(5).ChannelIndex) : Catch ex As Exception : End Try
                Try : _cboSig(4).SelectedIndex = CInt(.Ch(4).ChannelIndex) : Catch ex As Exception : End Try
                Try : _cboSig(3).SelectedIndex = CInt(.Ch(3).ChannelIndex) : Catch ex As Exception : End Try
                Try : _cboSig(2).SelectedIndex = CInt(.Ch(2).ChannelIndex) : Catch ex As Exception : End Try
                Try : _cboSig(1).SelectedIndex = CInt(.Ch(1).ChannelIndex) : Catch ex As Exception : End Try
                Try : _cboSig(0).SelectedIndex = CInt(.Ch(0).ChannelIndex) : Catch ex As Exception : End Try
                ' The magnitude loop is bounded by the _cboSig count and the next loop by the
                ' _pnlCh count, so Conf.Ch must have at least as many entries as both.
                For I As Integer = 0 To _cboSig.Count - 1
                    UpdateIndicationMagnitudeDiv(I, .Ch(I).MagnitudeIndex)
                Next
                For I As Integer = 0 To _pnlCh.Count - 1
                    _chkSig(I).Checked = .Ch(I).Visible
                    _chkCurWave(I).Checked = .Ch(I).VisibleCursorWave
                    _chkCurSpct(I).Checked = .Ch(I).VisibleCursorSpectrum
                    SetObjectEnabledSignal(I)
                    SetObjectEnabledChannel(I)
                    UpdateIndicationMeasurementValue(I)
                Next
                With .Settings
                    Try
                        cboTrgSrc.SelectedValue = .TriggerSourceIndex
                    Catch ex As Exception
                    End Try
                    Try
                        ' The trigger level is stored raw, with 32767 as full scale, and shown as
                        ' a percentage; 16384 becomes about 50.0015. A result outside the
                        ' NumericUpDown range throws and is skipped, which leaves the control
                        ' unchanged. ApplyCurrentSetting performs the inverse conversion.
                        nudTrgLv.Value = CDec(.TriggerLevel / 32767 * 100)
                    Catch ex As Exception
                    End Try
                    Try
                        nudTrgHyst.Value = CDec(.TriggerHysteresis / 32767 * 100)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Plus is set first, so any stored polarity other than Minus shows as
                        ' Plus.
                        rbtTrgPolP.Checked = True
                        If .TriggerPolarityIndex = Stp.Protocol.AmbHandle.TriggerPolarityIndex.Minus Then
                            rbtTrgPolM.Checked = True
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' PacketQtyIndex maps directly to the combo position, the same mapping
                        ' that ApplyCurrentSetting reads back.
                        cboSmplPkt.SelectedIndex = CInt(.PacketQtyIndex)
                    Catch ex As Exception
                    End Try
                    Try
                        nudSmplMulti.Value = CDec(.Multiple)
                    Catch ex As Exception
                    End Try
                    Try
                        nudSmplAvg.Value = CDec(.AverageNum)
                    Catch ex As Exception
                    End Try
                    ' The time division and maximum frequency are restored without try blocks,
                    ' unlike the settings above.
                    UpdateIndicationTimeDiv(.TimeDivIndex)
                    UpdateIndicationMaxFrq(.MaxFrqIndex)
                End With
            End With
        End With
    End Sub

    Private Sub ShowSample()
    End Sub

#End Region

#Region " Private Method [Comm] - frm89AmbScopeOsc "

#Region " Dialog "

    ''' <summary>
    ''' With the link aborted, this only marks the dialog active, re-enables the controls and shows
    ''' the no-communication message. Otherwise it goes straight into the initial load.
    ''' </summary>
    Private Sub BeginDialogProc()
        If _Stp.IsAborted Then
            _Dialog.Activated = True
            SetObjectEnabled(True)
            UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)
        Else
            _Dialog.Activated = True
            ' Opened while linked, the dialog loads as Comm_Activated would start it.
            BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' Shutdown order: stop the timer, save the form placement, copy the live handle flag and
    ''' Repeat box into the working configuration, and make that configuration the new
    ''' _Config.AmbScopeOsc saved as XML. The handlers are then removed before the form is disposed.
    ''' </summary>
    Private Sub EndDialogProc()
        '--- Timer Stop
        tmrMsg.Stop()

        '--- Configuration
        _Config.Forms.Form(16).SaveFormProperty(Me)
        ' These two values are copied here so that closing without a run still saves their latest
        ' state.
        _Crnt.Conf.IsHandleUsed = _Crnt.IsHandleUsed
        _Crnt.Conf.IsRepeated = chkRepeat.Checked
        _Config.AmbScopeOsc = Stp.Defined.Method.CloneDeep(Of Stp.Config.AmbScopeOsc)(_Crnt.Conf)
        _Config.AmbScopeOsc.SaveXml(_Config.AmbScopeOsc, Nothing)

        '--- Event Handler
        InitializeEventHandler(False)

        '--- dispose
        MyBase.Dispose()
    End Sub

#End Region

#Region " BeginCommProc, EndCommProc, PrepareComm (Proc) "
    ''' <summary>
    ''' Entry point for the initial load. It locks the UI and resets the progress bar. If the link
    ''' is not yet active, it only shows NowLinking and marks the dialog active, with nothing
    ''' queued. Otherwise it sets step 1 and prepares Init with IsInterrupted True, and a False from
    ''' PrepareComm ends the step as failed.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting
        btnQuit.Focus()
        SetObjectEnabled(False)
        UpdateMessage(Nothing, False)
        Stp.UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)
        If Not _Stp.IsActivated Then
            UpdateMessage(Stp.Defined.ShortMessage.NowLinking, False)
            _Dialog.Activated = True
        Else
            UpdateMessage(Stp.Defined.ShortMessage.NowLoading, False)
            _Dialog.ProcIndex = 1
            _Dialog.Activated = True
            If Not PrepareComm(ProcIndex.Init, True) Then EndCommProc(False)
        End If
    End Sub

    ''' <summary>
    ''' Starts one communication step. It silently does nothing when the link is aborted or not yet
    ''' active, so callers cannot rely on a step being queued. The retry counter restarts at zero
    ''' for each new step.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        If _Stp.IsAborted Then Return
        If Not _Stp.IsActivated Then Return
        Me.Cursor = Cursors.AppStarting
        btnQuit.Focus()
        SetObjectEnabled(False)
        UpdateMessage(Nothing, False)
        _Crnt.Retry = 0
        _Dialog.ProcIndex = Index
        If Not PrepareComm(Index) Then EndCommProc(False)
    End Sub

    ''' <summary>
    ''' Records the requested step in _Dialog.ProcIndex and queues its protocol request. It returns
    ''' False for an unknown step, or when a 10 ms wait loop ends because _Dialog.Wait returns
    ''' False. True only means the request was queued, or for Init and Wait that state was set, not
    ''' that the step has completed.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex, _
                                 Optional ByVal IsInterrupted As Boolean = False) As Boolean
        Select Case Index
            Case ProcIndex.Init
                ' The initial load takes the next polled run info; no scope data is read before a
                ' run.
                _Dialog.ProcIndex = Index
                _Crnt.Initialized(ValueIndex.RunInfo) = False
                _Crnt.Initialized(ValueIndex.ScopeData) = True
            Case ProcIndex.Wait
                ' The Wait step only re-enables Abort and queues nothing.
                btnAbort.Enabled = True
                _Dialog.ProcIndex = Index
            Case ProcIndex.WriteScopeSet
                ' Run stays disabled from here until the WriteScopeStop step completes in
                ' EndCommProc.
                btnRun.Enabled = False
                _Dialog.ProcIndex = Index
                ' The controls are copied into Conf first, so the string built next reflects what
                ' the console currently shows.
                ApplyCurrentSetting()
                Dim AmbParam As String = MakeCommStringsScopeSetting()
                If _Crnt.Conf.IsHandleUsed Then
                    With _Stp.Data.AmbHandle.ScopeSetting
                        '--- if Writing
                        While .IsWriteProcessing
                            If Not _Dialog.Wait(10) Then Return False
                        End While
                        '--- Send Command   
                        .IsWriteProcessing = True
                        .SetWriteParamHandle(AmbParam)
                        _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbHandleScopeSetting, IsInterrupted)
                    End With
                Else
                    With _Stp.Data.AmbScope89
                        '--- if Writing
                        While .IsWriteProcessing
                            If Not _Dialog.Wait(10) Then Return False
                        End While
                        '--- Send Command
                        .IsWriteProcessing = True
                        .SetWriteParamDirect(AmbParam)
                        _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbScope89, IsInterrupted)
                    End With
                End If
            Case ProcIndex.WriteScopeStop
                ' The stop step sends the fixed ScopeStopCode instead of the built setting words,
                ' does not wait on IsWriteProcessing, and disables Abort.
                btnAbort.Enabled = False
                _Dialog.ProcIndex = Index
                Dim AmbParam As String = Stp.Protocol.AmbHandle.ScopeSetting.ScopeStopCode
                If _Crnt.Conf.IsHandleUsed Then
                    _Stp.Data.AmbHandle.ScopeSetting.SetWriteParamHandle(AmbParam)
                    _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbHandleScopeSetting, IsInterrupted)
                Else
                    _Stp.Data.AmbScope89.SetWriteParamDirect(AmbParam)
                    _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbScope89, IsInterrupted)
                End If
            ' Scale and scope-setting reads always go through the AMB handle data, whatever path
            ' Conf selects.
            Case ProcIndex.ReadScale
                _Dialog.ProcIndex = Index
                '--- if Reading
                While _Stp.Data.AmbHandle.Scale.IsReadProcessing
                    If Not _Dialog.Wait(10) Then Return False
                End While
                '--- Send Command   
                _Stp.Data.AmbHandle.Scale.IsReadProcessing = True
                _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbHandleScale, IsInterrupted)
            Case ProcIndex.ReadScopeSet
                _Dialog.ProcIndex = Index
                '--- if Reading
                While _Stp.Data.AmbHandle.ScopeSetting.IsReadProcessing
                    If Not _Dialog.Wait(10) Then Return False
                End While
                '--- Send Command
                _Stp.Data.AmbHandle.ScopeSetting.IsReadProcessing = True
                _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbHandleScopeSetting, IsInterrupted)
            Case ProcIndex.ReadScopeData
                _Dialog.ProcIndex = Index
                ' On the handle path, the read flag is set and the request queued without waiting
                ' on an earlier read.
                If _Crnt.Conf.IsHandleUsed Then
                    _Stp.Data.AmbHandle.ScopeData.IsReadProcessing = True
                    _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbHandleScopeData, IsInterrupted)
                Else
                    With _Stp.Data.AmbScope89
                        '--- if Reading
                        While .IsReadProcessing
                            If Not _Dialog.Wait(10) Then Return False
                        End While
                        '--- Send Command
                        .IsReadProcessing = True
                        ' The direct read carries the current packet index as four uppercase hex
                        ' digits; for example, 10 becomes 000A.
                        .ReadParameters(0) = _Crnt.PktIndex.ToString("X4")
                        _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbScope89, IsInterrupted)
                    End With
                End If
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Finishes the step held in _Dialog.ProcIndex: each step does its own follow-up on success,
    ''' and a failure hides the progress bar and shows _Dialog.Message as an error. ProcIndex then
    ''' returns to 0, the controls are re-enabled and the cursor is restored. Those resets are
    ''' skipped when the dialog is inactive, when a completion wait returns False, or when Repeat
    ''' starts the next cycle.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        If Not _Dialog.Activated Then Exit Sub
        If IsCompleted Then
            Select Case _Dialog.ProcIndex
                ' Step 1 is the value that BeginCommProc assigns for the initial load.
                Case 1 '--- init
                    UpdateMessage(Stp.Defined.ShortMessage.Done, False)
                    ' The Done message stays up for WaitCommCompleted before the strip is cleared.
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Exit Sub
                    tspbProg.Visible = False
                    UpdateMessage(Nothing, False)
                Case ProcIndex.ReadScopeData
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Exit Sub
                    tspbProg.Visible = False
                    UpdateMessage(Nothing, False)
                    ' The full-scale values are taken from the current scale before the samples
                    ' are stored. The handle path then parses the packet buffer text, and the
                    ' direct path uses the combined scope data.
                    _Crnt.Conf.SetFsv(_Crnt.Scope.Scale)
                    If _Crnt.Conf.IsHandleUsed Then
                        SetScopeData(_Crnt.PktData.ToString)
                    Else
                        SetScopeData(_Crnt.Scope.CombinedScopeData)
                    End If
                    DrawGraph()
                    ' With Repeat checked, the next setting write is queued at once, and Exit Sub
                    ' keeps ProcIndex and the disabled controls, so the cycle continues with the
                    ' UI still locked.
                    If chkRepeat.Checked Then
                        PrepareComm(ProcIndex.WriteScopeSet)
                        Exit Sub
                    End If
                Case ProcIndex.WriteScopeSet
                    ' A completed setting write only re-enables Abort; ProcIndex still resets
                    ' below.
                    btnAbort.Enabled = True
                Case ProcIndex.WriteScopeStop
                    tspbProg.Visible = False
                    UpdateMessage(Nothing, False)
                    btnRun.Enabled = True
            End Select
        Else
            tspbProg.Visible = False
            UpdateMessage(_Dialog.Message, True)
        End If
        _Dialog.ProcIndex = 0
        SetObjectEnabled(True)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#End Region

#Region " Private Method [Setting Change] - frm89AmbScopeOsc "

    ''' <summary>
    ''' Checks the submenu item that matches Index, stores the area count in Conf, shows only the
    ''' first MaxNumDrawingArea plot boxes, redraws, and resizes the panels and form. An index value
    ''' of 0 gives a plot panel width of 420*1+1 = 421 pixels, and 1 gives 841. The console overlaps
    ''' the plot panel by one pixel, and the form extends 5 pixels past the console.
    ''' </summary>
    Private Sub AdjustDrawingArea(ByVal Index As MenuOptAreaIndex)

        ' DropDownItems(3) is the drawing-area submenu built in InitializeStatusStrip.
        With DirectCast(tsddbOpt.DropDownItems(3), ToolStripMenuItem)

            With DirectCast(.DropDownItems(0), ToolStripMenuItem)
                Select Case Index

                    Case MenuOptAreaIndex.Quad
                        .Checked = False
                    Case Else
                        .Checked = True
                End Select
            End With

            With DirectCast(.DropDownItems(1), ToolStripMenuItem)
                Select Case Index

                    Case MenuOptAreaIndex.Quad
                        .Checked = True
                    Case Else
                        .Checked = False
                End Select
            End With
        End With
        _Crnt.Conf.SetMaxNumDrawingArea(Def.DrawingAreaNum(Index))
        ' All plots are hidden first, then indices 0 to MaxNumDrawingArea-1 are shown, so
        ' switching to fewer areas hides the extra ones. A count above _picPlot.Count would throw.
        For I As Integer = 0 To _picPlot.Count - 1
            _picPlot(I).Visible = False
        Next
        For I As Integer = 0 To _Crnt.Conf.MaxNumDrawingArea - 1
            _picPlot(I).Visible = True
        Next

        DrawGraph()
        pnlPlot.Width = (420 * (Index + 1)) + 1
        pnlConsole.Left = pnlPlot.Width - 1
        Me.Width = pnlConsole.Left + pnlConsole.Width + 5
    End Sub

    ''' <summary>
    ''' Picks the channel layout from the highest signal combo whose selection is above index 0. Any
    ''' of combos 3 to 5 gives Ch6Data02, otherwise combo 2 gives Ch3Data04, combo 1 gives
    ''' Ch2Data06, and anything else gives Ch1Data12. With only combos 0 and 2 above zero, the
    ''' result is Ch3Data04. Index 0 and -1 (no selection) both count as unused, and with every
    ''' combo unused the initial Ch1Data12 stands.
    ''' </summary>
    Private Function AdjustChannelConfig() As Stp.Protocol.AmbHandle.ChannelConfigIndex
        AdjustChannelConfig = Stp.Protocol.AmbHandle.ChannelConfigIndex.Ch1Data12
        If _cboSig(5).SelectedIndex > 0 OrElse _
          _cboSig(4).SelectedIndex > 0 OrElse _
          _cboSig(3).SelectedIndex > 0 Then
            AdjustChannelConfig = Stp.Protocol.AmbHandle.ChannelConfigIndex.Ch6Data02
        ElseIf _cboSig(2).SelectedIndex > 0 Then
            AdjustChannelConfig = Stp.Protocol.AmbHandle.ChannelConfigIndex.Ch3Data04
        ElseIf _cboSig(1).SelectedIndex > 0 Then
            AdjustChannelConfig = Stp.Protocol.AmbHandle.ChannelConfigIndex.Ch2Data06
        ElseIf _cboSig(0).SelectedIndex > 0 Then
            AdjustChannelConfig = Stp.Protocol.AmbHandle.ChannelConfigIndex.Ch1Data12
        End If
    End Function

    ''' <summary>
    ''' The scope setting words as ScopeSetting reads them back: start command, sample multiple,
    ''' trigger level and hysteresis, ScopeSetting0 (ScopeScopeSetting0BitIndex), a spare word and
    ''' the six channel addresses, then four spare words; four hex digits each.
    ''' </summary>
    Private Function MakeCommStringsScopeSetting() As String
        ' Sixteen words of four hex digits give a 64-character string. Any word not assigned below
        ' stays zero.
        Dim Words(15) As Integer
        With _Crnt.Conf.Settings
            Words(0) = 1
            Words(1) = .Multiple
            Words(2) = .TriggerLevel
            Words(3) = .TriggerHysteresis
            ' The average count is sent zero-based, as LoadDataFile reads it back.
            Words(4) = (CInt(.TriggerSourceIndex) << Stp.Protocol.AmbHandle.ScopeScopeSetting0BitIndex.TriggerSourceB00) _
                    Or (CInt(.TriggerPolarityIndex) << Stp.Protocol.AmbHandle.ScopeScopeSetting0BitIndex.TriggerPolality) _
                    Or (CInt(.ChannelConfigIndex) << Stp.Protocol.AmbHandle.ScopeScopeSetting0BitIndex.ChannelConfigB00) _
                    Or (CInt(.PacketQtyIndex) << Stp.Protocol.AmbHandle.ScopeScopeSetting0BitIndex.PacketQuantityB00) _
                    Or ((.AverageNum - 1) << Stp.Protocol.AmbHandle.ScopeScopeSetting0BitIndex.AverageNumB00)
        End With
        ' Channel address words start at Words(6), with one word per channel up to MaxChannelNum.
        For I As Integer = 0 To Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
            Words(6 + I) = CInt(_Crnt.Conf.Ch(I).ChannelIndex)
        Next I
        Dim Text As New Text.StringBuilder
        For Each Word As Integer In Words
            ' Masking keeps only the low 16 bits, so negative values come out in two's complement:
            ' -1 gives FFFF, and a trigger level of 16384 gives 4000.
            Text.Append((Word And &HFFFF).ToString("X4"))
        Next
        Return Text.ToString
    End Function

    ''' <summary>
    ''' Copies the console controls into _Crnt.Conf before a setting write, the reverse of the
    ''' control loading in InitializeConfig. ChannelConfigIndex and the channel addresses are not
    ''' set here.
    ''' </summary>
    Private Sub ApplyCurrentSetting()
        With _Crnt.Conf
            '--- AMB Handle Used
            .IsHandleUsed = _Crnt.IsHandleUsed
            ' The Scope Data Ready lamp shows only on the direct path.
            tsslSt(2).Visible = Not .IsHandleUsed
            With .Settings
                .Multiple = CInt(nudSmplMulti.Value)
                ' Converts a percentage to a raw value: 50 gives CInt(16383.5), which rounds half
                ' to even to 16384, and 100 gives 32767.
                .TriggerLevel = CInt(nudTrgLv.Value * 32767 / 100)
                .TriggerHysteresis = CInt(nudTrgHyst.Value * 32767 / 100)
                ' The trigger source is read through SelectedValue, matching how InitializeConfig
                ' sets it.
                .TriggerSourceIndex = CType(cboTrgSrc.SelectedValue, Stp.Protocol.AmbHandle.TriggerSourceIndex)
                If rbtTrgPolM.Checked Then
                    .TriggerPolarityIndex = Stp.Protocol.AmbHandle.TriggerPolarityIndex.Minus
                Else
                    .TriggerPolarityIndex = Stp.Protocol.AmbHandle.TriggerPolarityIndex.Plus
                End If
                ' The packet quantity takes the combo position directly; with nothing selected, it
                ' would be -1.
                .PacketQtyIndex = CType(cboSmplPkt.SelectedIndex, Stp.Protocol.AmbHandle.PacketQtyIndex)
                .AverageNum = CInt(nudSmplAvg.Value)
            End With
        End With
    End Sub

#End Region

End Class
