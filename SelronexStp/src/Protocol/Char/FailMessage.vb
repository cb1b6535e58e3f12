' Parses the reply to command "F", which holds a count followed by that many message codes, and
' sorts the codes into caution, warning and failure lists, two warning subgroups and a
' power-failure flag. SetReadReceived reads the count, checks it against the 255-slot code array
' and the reply length, fills the first count slots, then calls DistributeMessageCode, which
' rebuilds the five result arrays from those slots. The result arrays are assigned only there, so
' they are Nothing until the first successful parse and the *Num properties throw before then.
Namespace Protocol.Char
''' <summary>
''' Fail message.
''' </summary>
Public Class FailMessage
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Minimum characters after the command prefix; the length a given reply actually needs depends
    ''' on its count and is checked separately once the count is read.
    ''' </summary>
    Private Const _LEN_READ_MIN As Integer = 66

#End Region

#Region "Member"

    ''' <summary>
    ''' Number of messages.
    ''' </summary>
    Protected _MsgNum As Item.Int16Item
    ''' <summary>
    ''' Error code.
    ''' </summary>
    Protected _MsgCode() As Item.Int16Item

#Region "Result Member"

    Private _Caut() As Integer
    Private _Warn() As Integer
    Private _Fail() As Integer
    Private _WarnOt() As Integer
    Private _WarnEx() As Integer

    Private _IsPwrFail As Boolean

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("F")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum.None))
        ' Must come before Clear, which loops over _MsgCode.Length and would fail on an unsized
        ' array; the 255 slots also cap the count accepted from a reply.
        Array.Resize(_MsgCode, 255)
        Call Clear()
    End Sub

#End Region

#Region "Property"

#Region "Read"

    Public ReadOnly Property MinimumReadLength() As Integer
        Get
            Return _LEN_READ_MIN
        End Get
    End Property

    ''' <summary>
    ''' Number of messages.
    ''' </summary>
    Public ReadOnly Property MessageNum() As Item.Int16Item
        Get
            Return _MsgNum
        End Get
    End Property

    ''' <summary>
    ''' Error code.
    ''' </summary>
    Public ReadOnly Property MessageCode() As Item.Int16Item()
        Get
            Return _MsgCode
        End Get
    End Property

#Region "Result Read"

    Public ReadOnly Property Caution() As Integer()
        Get
            Return _Caut
        End Get
    End Property

    Public ReadOnly Property Warning() As Integer()
        Get
            Return _Warn
        End Get
    End Property

    Public ReadOnly Property Failure() As Integer()
        Get
            Return _Fail
        End Get
    End Property

    Public ReadOnly Property WarningOther() As Integer()
        Get
            Return _WarnOt
        End Get
    End Property

    Public ReadOnly Property WarningExtra() As Integer()
        Get
            Return _WarnEx
        End Get
    End Property

    Public ReadOnly Property CautionNum() As Integer
        Get
            Return _Caut.Length
        End Get
    End Property

    Public ReadOnly Property WarningNum() As Integer
        Get
            Return _Warn.Length
        End Get
    End Property

    Public ReadOnly Property FailureNum() As Integer
        Get
            Return _Fail.Length
        End Get
    End Property

    Public ReadOnly Property WarningOtherNum() As Integer
        Get
            Return _WarnOt.Length
        End Get
    End Property

    Public ReadOnly Property WarningExtraNum() As Integer
        Get
            Return _WarnEx.Length
        End Get
    End Property

    Public ReadOnly Property IsPowerFailureDetected() As Boolean
        Get
            Return _IsPwrFail
        End Get
    End Property

#End Region

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        _MsgNum = New Item.Int16Item()
        ' The result arrays and the power-failure flag are not touched here, so they keep the last
        ' distributed results after Initialize.
        For i As Integer = 0 To _MsgCode.Length - 1
            _MsgCode(i) = New Item.Int16Item()
        Next
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        If IsSetCommReceived Then
            _CommRecv(0) = Value
        End If

        Dim ret As Boolean
        If String.IsNullOrEmpty(Value) Then
            ret = False
            GoTo Jump
        End If
        If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
            _IsNakRes = True
            ret = False
            GoTo Jump
        End If

        Dim len As Integer = WriteCommand.Length
        If Value.Length < len + _LEN_READ_MIN Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)
        With _MsgNum
            ' The count is read with the 8-bit field width even though it is held in a 16-bit
            ' item.
            .Set(Value.Substring(len, Item.Int08Item.Length), True)
            len += Item.Int08Item.Length
            ' Rejects a count above the 255 slots, or a reply too short for its codes: with prefix
            ' length p, field width w and count 3, at least p + w + 3 × w characters are needed.
            ' The count item is reset so that no stale count is distributed.
            If CLng(.Unsigned) > _MsgCode.Length OrElse _
                Value.Length < len + CLng(.Unsigned) * Item.Int08Item.Length Then
                _MsgNum = New Item.Int16Item()
                ret = False
                GoTo Jump
            End If
            ' Slots at and beyond the count keep codes from earlier replies; only the first count
            ' slots are used afterwards.
            For i As Integer = 0 To .Unsigned - 1
                _MsgCode(i).Set(Value.Substring(len, Item.Int08Item.Length), True)
                len += Item.Int08Item.Length
            Next
        End With

        Call DistributeMessageCode()

        ret = True

Jump:
        Return ret

    End Function

#End Region

#Region "Private Method"

    Protected Sub DistributeMessageCode()
        Dim caut As New Collections.Generic.List(Of Integer)
        Dim fail As New Collections.Generic.List(Of Integer)
        Dim warn As New Collections.Generic.List(Of Integer)
        Dim warno As New Collections.Generic.List(Of Integer)
        Dim warne As New Collections.Generic.List(Of Integer)

        Dim pwrf As Boolean = False

        Dim code As Integer
        ' Example: codes 5, 100 and 130 give Failure {5} with the power-failure flag set, Warning
        ' {100, 130}, WarningOther {100} and WarningExtra {130}.
        For i As Integer = 0 To _MsgNum.Int32 - 1
            code = _MsgCode(i).Int32
            Select Case code
                ' Codes of 255 and above go into no list. Below that, 144 to 254 are failures, 128
                ' to 143 are warnings and WarningExtra, 112 to 127 are failures, and 93 to 111 are
                ' warnings and WarningOther.
                Case Is < 255
                    Select Case code
                        Case Is >= 144
                            fail.Add(code)
                        Case Is >= 128
                            warn.Add(code)
                            warne.Add(code)
                        Case Is >= 112
                            fail.Add(code)
                        Case Is >= 93
                            warn.Add(code)
                            warno.Add(code)
                        Case Else
                            Select Case code
                                ' Caution codes skip the second Select through Continue For, so
                                ' they land in no other list.
                                Case 9, 19, 79, 89
                                    caut.Add(code)
                                    Continue For
                            End Select
                            Select Case code
                                Case 25, 26, 43, 44, 45, 91, 92
                                    warn.Add(code)
                                Case 5
                                    fail.Add(code)
                                    pwrf = True
                                ' Any code below 93 that is not listed above counts as a failure.
                                Case Else
                                    fail.Add(code)
                            End Select
                    End Select
            End Select
        Next
        _Caut = caut.ToArray
        _Warn = warn.ToArray
        _Fail = fail.ToArray
        _WarnOt = warno.ToArray
        _WarnEx = warne.ToArray

        _IsPwrFail = pwrf
    End Sub

#End Region

End Class
End Namespace
