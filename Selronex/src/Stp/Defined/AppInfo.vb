Namespace Stp.Defined

    ''' <summary>
    '''  Class for Information of Application
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AppInfo

        ' ' Revision History ' '
        ' 1.00 First Release
        '
        ' for Internal Mode
        '   SN:#******T => com,eip,net,serv,test,prog,para,info,show,tune,meas,clear
        '                  mdir,mset,mftp,sslp,spth,iloci,ilocs,ilock
        '
        ' 1.01 2013/10/25
        '   1. Log
        '        eventlog -> Application/STPApp versioninfo:ProductVersion
        '        xmlfile  -> RootName[@version]
        '   2. i/o Files
        '        app.config      -> version:FileVersion
        '        log.default.xml -> version:ProductVersion
        '        xxxxxx.doc\xls  -> version:FileVersion
        '        Properties file -> version,build date
        '        comport.xml     -> no version (because there are under design)
        '   3. Keep version format on Assembly
        '        0.00.00.0000
        '   4. AboutDialogue Form

        ' 1.01.XXL Special Version
        '
        ' 1.02 2013/12/18
        '   1. Change Application Dialog Title (Before: STP-H1003x, Now: STP-H1003xiS)
        '
        ' 1.03 2014/10/31
        '   1. Support Firmware-Bootloader
        '   2. Support Multi-language (English, Japanes, Korean)
        '
        ' 1.04 Special Version
        ' 
        ' 1.05 Special Version
        '
        ' 1.01.05 2016/01/04
        '   1. remove codes of multi-language UI

        ' 1.06 2019/12/08
        '   1. Rev of Assembly Version


        '/* constant--------------------------------------------------------------------------------------*/
        ''' <summary>
        '''  name of argument for service mode
        ''' </summary>
        Private Const _ARG_SERV As String = "S079"

        '*** Models ***
        Private Const _P086 As String = "P086"
        Private Const _P089 As String = "P089"
        Private Const _P091 As String = "P091"

        ' Beta Version of P089
        Private Const _MODEL As String = _P089

        '/* static property----------------------------------------------------------------------------------*/
        ''' <summary>
        '''  Get model name.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property Model() As String
            Get
                Return _MODEL
            End Get
        End Property

        ''' <summary>
        '''  Get password for Administration Mode.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        '''  1.14 -> 86 (Same to Production Version of P086)
        '''  1.20 -> 89 (Same to Beta Version of P089)
        ''' </remarks>
        Public Shared ReadOnly Property AdministratorModePassword() As String
            Get
                Dim Result As String = String.Empty
                Select Case _MODEL
                    Case _P086 : Result = "<ADMIN_PASSWORD_P086>"
                    Case _P089 : Result = "<ADMIN_PASSWORD_P089>"
                    Case _P091 : Result = "<ADMIN_PASSWORD_P091>"
                End Select
                Return Result
            End Get
        End Property

        ''' <summary>
        '''  Get password for Service Mode.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        '''  1.14 -> 86 (Same to Production Version of P086)
        '''  1.20 -> 89 (Same to Beta Version of P089)
        ''' </remarks>
        Public Shared ReadOnly Property ServiceModePassword() As String
            Get
                Dim Result As String = String.Empty
                Select Case _MODEL
                    Case _P086 : Result = "<SERVICE_PASSWORD_P086>"
                    Case _P089 : Result = "<SERVICE_PASSWORD_P089>"
                    Case _P091 : Result = "<SERVICE_PASSWORD_P091>"
                End Select
                Return Result
            End Get
        End Property

        '/* shared property----------------------------------------------------------------------------------*/
        ''' <summary>
        '''  Get version of Class Library.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property Dll() As String
            Get
                Dim VInfo As String
                Try
                    VInfo = Misc.VersionFile(Storage.FileName.Dll.Stp, True, "STP Class Library: ")
                Catch ex As Exception
                    VInfo = "STP Class Library: No File"
                End Try
                Return VInfo
            End Get
        End Property

        ''' <summary>
        '''  Get release year.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        '''  YYYY
        ''' </remarks>
        Public Shared ReadOnly Property ReleaseYear() As Integer
            Get
                Return 2019
            End Get
        End Property

        ''' <summary>
        '''  Get string information of STP pumps which are applicable.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ApplicablePumpModel() As String
            Get
                Dim Sb As New System.Text.StringBuilder
                'manner no.1 
                Sb.AppendLine("- STP-iS1607 series")
                Sb.AppendLine("- STP-iS2207 series")
                Return Sb.ToString
            End Get
        End Property

        ''' <summary>
        '''  Confirm whether Administrator Mode is available or not.
        ''' </summary>
        ''' <returns>If Administrator Mode is available, return True.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConfirmAdministratorModeAvailable() As Boolean
            ' decode by eigenvalue of PC and password
            Dim EigenValues As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct
            Dim UserName As String = System.Environment.UserName
            Dim PassWord As String = AdministratorModePassword
            Return Defined.Password.Decode(UserName, PassWord, EigenValues)
        End Function

        ''' <summary>
        '''  Confirm whether Service Mode is available or not.
        ''' </summary>
        ''' <returns>If Service Mode is available, return True.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConfirmServiceModeAvailable() As Boolean

            Dim Result As Boolean
            Dim Args() As String
            Dim IsExistServiceModeArugments As Boolean = False

            '------------------------------------------------------------
            ' check whether argument 'S079' is exist in command argument
            '------------------------------------------------------------
            Args = System.Environment.GetCommandLineArgs
            If Args.Length > 1 Then
                For Arg As Integer = 1 To Args.Length - 1
                    If Args(Arg).IndexOf(_ARG_SERV) >= 0 Then
                        Result = True
                        IsExistServiceModeArugments = True
                        Exit For
                    End If
                Next
            End If

            '------------------------------------------------------------
            ' check password for service mode
            '------------------------------------------------------------
            If IsExistServiceModeArugments = False Then
                ' decode by eigenvalue of PC and password
                Dim EigenValues As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct
                Dim UserName As String = System.Environment.UserName
                Dim PassWord As String = ServiceModePassword
                Result = Defined.Password.Decode(UserName, PassWord, EigenValues)
            End If

            Return Result

        End Function

    End Class

End Namespace
'//////////////////////////////////////////////////////////////////////////////////////////////////////////
'//// End of Class
'//////////////////////////////////////////////////////////////////////////////////////////////////////////
