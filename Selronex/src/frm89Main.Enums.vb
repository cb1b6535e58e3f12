' Extends the main form with a nested Values class that resets the form's runtime state, and with
' enums numbering its update states, procedures, menu entries, LEDs and switches.
' Values.Initialize runs the base initialization before setting its own fields. ClearHelpProcess
' can also be called alone to drop only ProcHelp.
Imports Selronex.Stp
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.UI

Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

#Region "Classes"

    Partial Private Class Values
        Inherits Initialization

#Region "Variables"

#End Region

#Region "Methodes"

        ''' <summary>
        ''' Shadows rather than overrides, so a call made through an Initialization-typed reference
        ''' runs only the base version.
        ''' </summary>
        Friend Shadows Sub Initialize()

            MyBase.Initialize()

            PumpSt = New Protocol.[Char].ModFonctWithWarning

            RunInfo = New Protocol.N1.RunInfo89

            MsgIndex = 0
            ' StwSt starts at -1 while MsgIndex starts at 0.
            StwSt = -1
            StwInfo = Def.FmtStw(Nothing)
            ' Reuses ClearHelpProcess so the ProcHelp reset lives in one place.
            ClearHelpProcess()

        End Sub

        Friend Sub ClearHelpProcess()
            ProcHelp = Nothing
        End Sub

#End Region

    End Class

#End Region

#Region "Enums"

    Private Enum UpdateIndex
        LoaderExec
        BaudRateScanStarted
        BaudRateScanChanged
        BaudRateScanFailed
        BaudRateScanCompleted
        BaudRateSwitchStarted
        AppLinked
        DialogLoaded
        CommFail
        Normal
    End Enum

    Private Enum ValueIndex
        PumpSt
        RunInfo
    End Enum

    ''' <summary>
    ''' Separator members take values too: Sep0 is 1 and Sep1 is 3, so Conf is 2 and Exit is 4.
    ''' </summary>
    Private Enum MenuFileIndex As Integer
        Link
        Sep0
        Conf
        Sep1
        [Exit]
    End Enum

    Private Enum MenuOprIndex As Integer
        Pump
        Spd
        ''' <summary>
        ''' Sep0 is 2 here, which makes Comm 3, Serv 4 and Stw 5.
        ''' </summary>
        Sep0
        Comm
        Serv
        Stw
    End Enum

    Private Enum ProcIndex
        None
        Init
        ReadServKey
        WriteServKey
        WriteServKeyExit
        WritePumpStart
        WritePumpStop
        WritePumpReset
        WriteSpdOrg
        WriteSpd2nd
        WriteTun
    End Enum

    Private Enum MenuOptIndex As Integer
        Info
        User
        Meas
    End Enum

    Private Enum MenuOprPumpIndex As Integer
        Start
        [Stop]
        Rst
        Tun
    End Enum

    Private Enum MenuOprCommIndex As Integer
        Pause
        [Resume]
    End Enum

    Private Enum MenuToolIndex As Integer
        Amb
        Mtr
        Eep
        Seq
        Diag
        Ins
        Fw
    End Enum

    Private Enum MenuHelpIndex As Integer
        Help
        About
    End Enum

    Private Enum LedIndex As Integer
        Acc
        Brk
        Pwr
        Nor
        Fail
    End Enum

    ''' <summary>
    ''' Unlike the other enums, SwitchIndex is Public, so code outside frm89Main can use it.
    ''' </summary>
    Public Enum SwitchIndex As Integer
        Start
        [Stop]
        Rst
        Up
        Dn
        Sel
        Ent
    End Enum

#End Region

End Class
