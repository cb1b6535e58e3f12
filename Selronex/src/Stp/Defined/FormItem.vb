Namespace Stp.Defined

    ''' <summary>
    '''  Class for Form Items
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FormItem

        ''' <summary>
        '''  Get text of title bar on STP Form.
        ''' </summary>
        ''' <value>Title text of <c>Index</c></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <param name="Index">Form Identify.</param>
        Public Shared ReadOnly Property Title(ByVal Index As FormIndex) As String
            Get
                ' FormTitle stays empty for any index that Case Else reaches.
                Dim FormTitle As String = String.Empty
                Select Case Index
                    ' Each form index maps to a fixed English title, and the product name is added
                    ' in front at the end.
                    Case FormIndex.PcConfig : FormTitle = "PC Config"
                    Case FormIndex.Logging : FormTitle = "Logging Config"
                    Case FormIndex.Password : FormTitle = "Password"
                    Case FormIndex.Message : FormTitle = "Warning!"
                    Case FormIndex.About : FormTitle = "About"
                    Case FormIndex.Firmware : FormTitle = "Firmware Management"
                    Case FormIndex.Main : FormTitle = "Main"
                    Case FormIndex.StpInfo : FormTitle = "Pump Information"
                    Case FormIndex.UserOption : FormTitle = "User Option"
                    ' The user and service measurement forms share one title.
                    Case FormIndex.MeasUser, FormIndex.MeasServ : FormTitle = "Status Measurement"
                    Case FormIndex.Autotest : FormTitle = "Autotest"
                    Case FormIndex.MessageList : FormTitle = "Detected Message List"
                    Case FormIndex.AmbMonitor : FormTitle = "AMB Monitor"
                    Case FormIndex.AmbControl : FormTitle = "AMB Control"
                    Case FormIndex.AmbTestBox : FormTitle = "AMB Test Box"
                    Case FormIndex.AmbScopeOsc : FormTitle = "AMB Scope (Osc)"
                    Case FormIndex.AmbScopeFft : FormTitle = "AMB Scope (FFT)"
                    Case FormIndex.AmbMemory : FormTitle = "AMB Memory"
                    Case FormIndex.AmbHandle : FormTitle = "AMB Handle"
                    Case FormIndex.MtrDrvMonitor : FormTitle = "Motor Driver Monitor/Control"
                    Case FormIndex.MtrDrvMemory : FormTitle = "Motor Driver Shared Memory Map"
                    Case FormIndex.MtrDrvChart : FormTitle = "Motor Driver Chart"
                    Case FormIndex.Eeprom : FormTitle = "EEPROM Map"
                    Case FormIndex.Sequence : FormTitle = "Sequence"
                    Case FormIndex.Diagnostic : FormTitle = "Diagnostic"
                    Case FormIndex.Inspection : FormTitle = "Manual Inspection"
                    Case FormIndex.Protocol : FormTitle = "Debug Protocol"
                    Case FormIndex.DebugValue : FormTitle = "Debug Values"
                    Case FormIndex.DebugParam : FormTitle = "Debug Parameters"
                    Case FormIndex.Camera : FormTitle = "Camera"
                    ' Unlisted indexes fall through with an empty title.
                    Case Else
                End Select
                ' The title is the product name and the form title joined by " - "; an unmatched
                ' index gives the product name followed by " - " and nothing more.
                Return String.Format("{0} - {1}", Application.ProductName, FormTitle)
            End Get
        End Property

        ''' <summary>
        '''  Get text of ToolTip for Slider.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ToolTipTextSlider() As String
            Get
                ' This tooltip text is fixed and is the same for every dialog that shows an
                ' opacity slider.
                Return "Slide to change dialog opacity."
            End Get
        End Property

        ''' <summary>
        '''  Get text of ToolTip for Cycle Pin.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ToolTipTextCycle() As String
            Get
                ' This text tells the user that the pause and resume switch needs a click with the
                ' ALT key held down.
                Return "Click with [ALT] key down to switch pause and resume of data updating."
            End Get
        End Property

        ''' <summary>
        '''  Get text of ToolTip for Initialize button.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ToolTipTextInit() As String
            Get
                ' This tooltip text is a fixed string for the Initialize button, the same for
                ' every dialog that uses it.
                Return "Click to initialize dialog."
            End Get
        End Property

    End Class

End Namespace
