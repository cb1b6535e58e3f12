' Parses the reply to command "C" into per-axis ambient readings: one position item and a plus and
' a minus current item for each of Amb.Defined.NumAxis axes. The constructor sizes the three
' arrays before Clear fills them. SetReadReceived sets each item from its raw field and stores a
' formatted ConvertedText, converting positions through Conv.Calc.MicronS2M and currents through
' Conv.Calc.AmbCurrent. The reply carries all positions first, then plus/minus current pairs axis
' by axis.
Imports Selronex.Stp.Item

Namespace Protocol.Char
''' <summary>
''' Measurement: Ambient.
''' </summary>
Public Class MeasureAmb
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Must cover NumAxis position fields plus two current fields per axis, all
    ''' Item.Int08Item.Length wide; with five axes that is fifteen fields.
    ''' </summary>
    Private Const _LEN_READ As Integer = 30

#End Region

#Region "Member"

    ''' <summary>
    ''' Displacement for r motor pins.
    ''' </summary>
    Private _AmbPos() As Int08Item
    Private _AmbCrntP() As FsvRequired08Item
    Private _AmbCrntM() As FsvRequired08Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("C")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum.None))
        ' Sizing comes before Clear, which loops over each array's Length.
        Array.Resize(_AmbPos, Amb.Defined.NumAxis)
        Array.Resize(_AmbCrntP, Amb.Defined.NumAxis)
        Array.Resize(_AmbCrntM, Amb.Defined.NumAxis)
        Call Clear()
    End Sub

#End Region

#Region "Property"

#Region "Read"

    ''' <summary>
    ''' Read information length.
    ''' </summary>
    Public Shared ReadOnly Property ReadLength() As Integer
        Get
            Return _LEN_READ
        End Get
    End Property

    ''' <summary>
    ''' Displacement for r motor pins.
    ''' </summary>
    Public ReadOnly Property AmbPos() As Int08Item()
        Get
            Return _AmbPos
        End Get
    End Property

    ''' <summary>
    ''' Current.
    ''' </summary>
    Public ReadOnly Property AmbCurrentPlus() As FsvRequired08Item()
        Get
            Return _AmbCrntP
        End Get
    End Property

    ''' <summary>
    ''' Current.
    ''' </summary>
    Public ReadOnly Property AmbCurrentMinus() As FsvRequired08Item()
        Get
            Return _AmbCrntM
        End Get
    End Property

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Overrides Sub Initialize()
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        For i As Integer = 0 To _AmbPos.Length - 1
            _AmbPos(i) = New Int08Item()
        Next
        For i As Integer = 0 To _AmbCrntP.Length - 1
            ' Each current item is recreated with the same constructor arguments, and Fsv is set
            ' again on every parse.
            _AmbCrntP(i) = New FsvRequired08Item(10, CalcIndex.Divide, 0)
        Next
        For i As Integer = 0 To _AmbCrntM.Length - 1
            _AmbCrntM(i) = New FsvRequired08Item(10, CalcIndex.Divide, 0)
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
        If Value.Length < len + _LEN_READ Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)


        Dim tbwPos As Integer = 10
        Dim toPos As Integer = 10
        ' Full-scale value handed both to the current items and to AmbCurrent, so both work with
        ' 4000.
        Dim fs As Integer = 4000

        len = WriteCommand.Length

        ' Covers every axis but the last, which is read separately with toPos; the fixed index 4
        ' below is that last element only when NumAxis is 5.
        For i As Integer = 0 To _AmbPos.Length - 2
            With _AmbPos(i)
                .Set(Value.Substring(len, Int08Item.Length), True)
                ' The converted position is truncated toward zero and stored as integer text.
                .ConvertedText = Math.Truncate(Conv.Calc.MicronS2M(.Int32, tbwPos, True)).ToString()
                len += Int08Item.Length
            End With
        Next

        With _AmbPos(4)
            .Set(Value.Substring(len, Int08Item.Length), True)
            .ConvertedText = Math.Truncate(Conv.Calc.MicronS2M(.Int32, toPos, True)).ToString()
            len += Int08Item.Length
        End With

        ' Plus and minus currents alternate per axis, so the reply holds plus and minus for axis
        ' 0, then for axis 1, and so on.
        For i As Integer = 0 To Amb.Defined.NumAxis - 1
            With _AmbCrntP(i)
                .Set(Value.Substring(len, Int08Item.Length), True)
                .Fsv = fs
                ' Currents are formatted with two decimal places, so 1.5 becomes "1.50".
                .ConvertedText = Conv.Calc.AmbCurrent(.Int32, fs, True).ToString("F2")
                len += Int08Item.Length
            End With
            With _AmbCrntM(i)
                .Set(Value.Substring(len, Int08Item.Length), True)
                .Fsv = fs
                .ConvertedText = Conv.Calc.AmbCurrent(.Int32, fs, True).ToString("F2")
                len += Int08Item.Length
            End With
        Next

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace
