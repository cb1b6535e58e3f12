Namespace Defined
''' <summary>
''' Pump operation mode codes, in PumpOpModeIndex order. Strings has two sets: the display names
''' and the one-word names of the sequence scripts (IF_MOD); DecodeLcd gives the text of the
''' upper LCD line, where the rotating modes hold a {0} for the speed.
''' </summary>
Public Class PumpOpMode

    Private Shared ReadOnly _Values As Integer() = { _
        PumpOpModeIndex.Levitation, PumpOpModeIndex.NoLevitation, PumpOpModeIndex.Acceleration, _
        PumpOpModeIndex.Normal, PumpOpModeIndex.Brake, PumpOpModeIndex.Autotest, PumpOpModeIndex.Tuning, _
        PumpOpModeIndex.TuningCompleted, PumpOpModeIndex.AmbUpdating, PumpOpModeIndex.DriverBrakeRequired, _
        PumpOpModeIndex.DriverUpdating}

    Private Shared ReadOnly _Strings As String() = { _
        "Levitation", "No Levitation", "Acceleration", "Normal", "Brake", "Autotest", "Tuning", _
        "Tuning Completed", "AMB Updating", "Driver Brake Required", "Driver Updating"}

    Private Shared ReadOnly _StringsShort As String() = { _
        "Levitation", "NoLevitation", "Acceleration", "Normal", "Brake", "Autotest", "Tuning", _
        "TuningCompleted", "AmbUpdating", "DriverBrakeRequired", "DriverUpdating"}

    Private Shared ReadOnly _StringsLcd As String() = { _
        "LEVITATION", "NO LEVITATION", "ACCEL {0}rpm", "NORMAL{0}rpm", "BRAKE {0}rpm", "AUTOTEST", "TUNING", _
        "TUNING COMPLETED", "AMB UPDATING", "DRIVER BRAKE REQ", "DRIVER UPDATING"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    ''' <summary>
    ''' IsShort True gives the one-word names used in sequence scripts.
    ''' </summary>
    Public Shared ReadOnly Property Strings(Optional ByVal IsShort As Boolean = False) As String()
        Get
            Return If(IsShort, _StringsShort, _Strings)
        End Get
    End Property

    ''' <summary>
    ''' Value is the mode code as hexadecimal text; a code that is not in the table gives
    ''' Text.Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String, Optional ByVal IsShort As Boolean = False) As String
        Dim Index As Integer = IndexOf(Value)
        If Index < 0 Then
            Return Text.Undefined
        End If
        Return Strings(IsShort)(Index)
    End Function

    Public Shared Function DecodeLcd(ByVal Value As Integer) As String
        Dim Index As Integer = Array.IndexOf(_Values, Value)
        If Index < 0 Then
            Return Text.Undefined
        End If
        Return _StringsLcd(Index)
    End Function

    Private Shared Function IndexOf(ByVal Value As String) As Integer
        If String.IsNullOrEmpty(Value) OrElse Value.Length > Int32.MaxValue.ToString("X").Length Then
            Return -1
        End If
        Dim i As Integer = 0
        If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) Then
            Return -1
        End If
        Return Array.IndexOf(_Values, i)
    End Function

End Class
End Namespace
