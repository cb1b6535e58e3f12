' A property grid edits one of the shared config objects in GlobalVariable._Config, chosen by the
' FormIndex given to the constructor. On load the grid is bound to that object, so each edit lands
' straight in the shared instance. Apply writes it out with SaveXml and closes. Cancel reloads it
' with LoadXml to throw the edits away and closes. Default resets it in place. MTRDRVControl and
' MTRDRVMemory bind, save and load nothing.
Imports Selronex.Stp
Partial Public Class frm89Property
    ''' <summary>
    ''' Every handler passes this on, so binding, reset, save and reload all act on the same config
    ''' object.
    ''' </summary>
    Private _FormIndex As Stp.Defined.FormIndex

    ''' <summary>
    ''' The index is stored here, before Load runs, so Initialize can read it.
    ''' </summary>
    Friend Sub New(ByVal Index As Stp.Defined.FormIndex)
        InitializeComponent()
        Me._FormIndex = Index
    End Sub
    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Initialize(_FormIndex)
    End Sub

    Private Sub frmObj_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Nothing runs on close, so closing the window without Apply or Cancel keeps the grid's edits
    ''' in the shared object in memory without saving or reloading them.
    ''' </summary>
    Private Sub frmObj_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        Dim PathFolder As String = Config.Path.PathFolder
        Dim Prompt As String = "Folder is not existed, create folder? "

        ' Create is handed the prompt text, and Open then runs on the same path.
        Storage.Folder.Create(PathFolder, Prompt)
        Storage.Folder.Open(PathFolder)
    End Sub
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        SetDefault(_FormIndex)
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Saving comes before Close so the shared object is written while this form still holds
        ' it.
        SaveUserConfig(_FormIndex)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The grid has already written the edits into the shared object, so reloading from XML is
        ' what discards them.
        LoadUserConfig(_FormIndex)
        Me.Close()
    End Sub

    '初始化
    Private Sub Initialize(ByVal Index As Stp.Defined.FormIndex)
        With Me.PropertyGrid
            ' The grid is placed on this form before it is scaled, so PerformAutoScale works
            ' within this form.
            .Parent = Me
            .PerformAutoScale()
            .ToolbarVisible = False

            ' An index with no case here, including the two empty ones, leaves SelectedObject
            ' unset, so the grid shows nothing.
            Select Case Index
                Case Stp.Defined.FormIndex.AmbMonitor
                    .SelectedObject = GlobalVariable._Config.AmbMonitor
                Case Stp.Defined.FormIndex.MTRDRVMonitor
                    .SelectedObject = GlobalVariable._Config.MTRDRVMonitor
                Case Stp.Defined.FormIndex.MTRDRVChart
                    .SelectedObject = GlobalVariable._Config.MTRDRVChart
                Case Stp.Defined.FormIndex.Eeprom
                    .SelectedObject = GlobalVariable._Config.Eeprom
                Case Stp.Defined.FormIndex.MTRDRVControl

                Case Stp.Defined.FormIndex.MTRDRVMemory

            End Select
        End With
    End Sub


    Private Sub SetDefault(ByVal Index As Stp.Defined.FormIndex)

        ' Only these four indices are reset. Any other index changes nothing, but the Refresh
        ' below still runs.
        Select Case Index
            Case Stp.Defined.FormIndex.AmbMonitor
                GlobalVariable._Config.AmbMonitor.SetDefault()
                ' SetDefault changes the same object in place; the Refresh below makes the grid
                ' show the new values (assigning the same object again does not redraw it).
                PropertyGrid.SelectedObject = GlobalVariable._Config.AmbMonitor
            Case Stp.Defined.FormIndex.MTRDRVMonitor
                GlobalVariable._Config.MTRDRVMonitor.SetDefault()
                PropertyGrid.SelectedObject = GlobalVariable._Config.MTRDRVMonitor
            Case Stp.Defined.FormIndex.MTRDRVChart
                GlobalVariable._Config.MTRDRVChart.SetDefault()
                PropertyGrid.SelectedObject = GlobalVariable._Config.MTRDRVChart
            Case Stp.Defined.FormIndex.Eeprom
                GlobalVariable._Config.Eeprom.SetDefault()
                PropertyGrid.SelectedObject = GlobalVariable._Config.Eeprom
        End Select
        PropertyGrid.Refresh()
    End Sub


    Private Sub SaveUserConfig(ByVal Index As Stp.Defined.FormIndex)
        Select Case Index
            Case Stp.Defined.FormIndex.AmbMonitor
                ' SaveXml is given the same object it is called on, so the edited instance itself
                ' is what gets written.
                GlobalVariable._Config.AmbMonitor.SaveXml(GlobalVariable._Config.AmbMonitor)
            Case Stp.Defined.FormIndex.MTRDRVMonitor
                GlobalVariable._Config.MTRDRVMonitor.SaveXml(GlobalVariable._Config.MTRDRVMonitor)
            Case Stp.Defined.FormIndex.MTRDRVChart
                GlobalVariable._Config.MTRDRVChart.SaveXml(GlobalVariable._Config.MTRDRVChart)
            Case Stp.Defined.FormIndex.Eeprom
                GlobalVariable._Config.Eeprom.SaveXml(GlobalVariable._Config.Eeprom)

            Case Stp.Defined.FormIndex.MTRDRVControl

            Case Stp.Defined.FormIndex.MTRDRVMemory

        End Select
    End Sub

    Private Sub LoadUserConfig(ByVal Index As Stp.Defined.FormIndex)
        Select Case Index
            Case Stp.Defined.FormIndex.AmbMonitor
                ' The reloaded values are not pushed to the grid, since the form closes right
                ' after.
                GlobalVariable._Config.AmbMonitor.LoadXml(GlobalVariable._Config.AmbMonitor)
            Case Stp.Defined.FormIndex.MTRDRVMonitor
                GlobalVariable._Config.MTRDRVMonitor.LoadXml(GlobalVariable._Config.MTRDRVMonitor)
            Case Stp.Defined.FormIndex.MTRDRVChart
                GlobalVariable._Config.MTRDRVChart.LoadXml(GlobalVariable._Config.MTRDRVChart)
            Case Stp.Defined.FormIndex.Eeprom
                GlobalVariable._Config.Eeprom.LoadXml(GlobalVariable._Config.Eeprom)
            Case Stp.Defined.FormIndex.MTRDRVControl

            Case Stp.Defined.FormIndex.MTRDRVMemory

        End Select
    End Sub
End Class
