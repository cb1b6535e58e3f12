' Parses a time-information record whose leading type field picks the layout of the rest. Type 1
' holds a ten-character clock record and six reserved characters, type 2 holds a sixteen-character
' RTC record, and any other type holds two counters. Set stores the raw text, decodes the type and
' passes the following slice to the ClockItem, the RtcItem or the two counter fields. Only the
' part matching the type is refreshed; the others keep earlier values. The IsAvailable properties
' compare the type with entries of Stp.Defined.TimeInfoType.Values.
Imports System.Text

Namespace Item
    Public Class TimeInfoItem

        ''' <summary>
        ''' Minimum input length that Set accepts. It is checked once, before the type is read,
        ''' whatever layout the type then selects.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 18
        Private Const _LEN_RSRVD As Integer = 6


        ''' <summary>
        ''' Whole input as last accepted by Set. For type 2, CombinedData copies its RTC text
        ''' straight from here.
        ''' </summary>
        Private _SetData As String

        Private _Type As Int08Item      ' 0x01: Clock, 0x02: Time (RTC)
        Private _CntPump As Min32Item   ' Pump Run
        Private _CntCtrl As Min32Item   ' Control Power On
        Private _Clock As ClockItem
        ''' <summary>
        ''' Initialize does not touch this, so it is Nothing until a type-1 record is parsed, and it
        ''' keeps that text through later records of other types.
        ''' </summary>
        Private _Rsrvd As String        ' Reserved
        Private _Rtc As RtcItem

        Public Sub New()
            Initialize()
        End Sub

        Public Sub New(Src As TimeInfoItem)
            Initialize()
            [Set](Src.SetData)
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Type 1 rebuilds the type, clock and reserved text. Type 2 rebuilds the type and the raw
        ''' RTC text. Any other type rebuilds the type and the two counters.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Builder As New StringBuilder
                Builder.Append(_Type.Hex)
                If _Type.Int32 = 1 Then
                    Builder.Append(_Clock.CombinedData)
                    Builder.Append(_Rsrvd)
                ElseIf _Type.Int32 = 2 Then
                    ' Takes the sixteen characters right after the type field, which Set has
                    ' already sliced successfully whenever it parsed a type-2 record.
                    Builder.Append(_SetData.Substring(Int08Item.Length, RtcItem.Length))
                Else
                    Builder.Append(_CntPump.Hex)
                    Builder.Append(_CntCtrl.Hex)
                End If
                Return Builder.ToString
            End Get
        End Property

        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property TimeInfoType As Int08Item
            Get
                Return _Type
            End Get
        End Property

        Public ReadOnly Property PumpRunning As Min32Item
            Get
                Return _CntPump
            End Get
        End Property

        Public ReadOnly Property CtrlRunning As Min32Item
            Get
                Return _CntCtrl
            End Get
        End Property

        Public ReadOnly Property Clock As ClockItem
            Get
                Return _Clock
            End Get
        End Property

        Public ReadOnly Property Reserved As String
            Get
                Return _Rsrvd
            End Get
        End Property

        Public ReadOnly Property Rtc As RtcItem
            Get
                Return _Rtc
            End Get
        End Property

        Public ReadOnly Property IsAvailableMinuteInfo As Boolean
            Get
                ' Compares with the first entry of TimeInfoType.Values, while Set branches on the
                ' literals 1 and 2. These flags match Set's layouts only while those numbers
                ' agree.
                Return _Type.Int32 = Stp.Defined.TimeInfoType.Values(0)
            End Get

        End Property

        Public ReadOnly Property IsAvailableClockInfo As Boolean
            Get
                Return _Type.Int32 = Stp.Defined.TimeInfoType.Values(1)
            End Get
        End Property

        Public ReadOnly Property IsAvailableRtcInfo As Boolean
            Get
                Return _Type.Int32 = Stp.Defined.TimeInfoType.Values(2)
            End Get
        End Property

        ''' <summary>
        ''' Creates new field objects, so references from earlier Clock or Rtc calls keep their old
        ''' data; the reserved text is left as it was.
        ''' </summary>
        Public Sub Initialize()
            _Type = New Int08Item(1.0, CalcIndex.None)
            _CntPump = New Min32Item(1.0, CalcIndex.None)
            _CntCtrl = New Min32Item(1.0, CalcIndex.None)
            _Clock = New ClockItem()
            _Rtc = New RtcItem()
            _SetData = String.Empty
        End Sub

        Public Function [Set](Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            Dim NewIndex As Integer = 0
            If Value.Length < _LEN_DATA Then
                Return False
            End If
            _SetData = Value.Substring(NewIndex)

            ' ***********************************************************************************************
            ' Time Info Type
            ' ***********************************************************************************************
            With _Type
                .Set(Value.Substring(NewIndex, Int08Item.Length), True)
                ' The label comes from decoding the type's hex text, independently of the numeric
                ' branch below.
                .ConvertedText = Stp.Defined.TimeInfoType.Decode(.Hex)
            End With
            NewIndex += Int08Item.Length

            ' Branches on the type's integer value; every value other than 1 and 2, zero included,
            ' is read as counters.
            Select Case _Type.Int32
                Case 1
                    ' ***********************************************************************************************
                    ' Clock Item
                    ' ***********************************************************************************************
                    If Not _Clock.Set(Value.Substring(NewIndex, ClockItem.Length)) Then
                        Return False
                    End If
                    NewIndex += ClockItem.Length
                    ' The six reserved characters are kept as raw text and written back unchanged
                    ' by CombinedData.
                    _Rsrvd = Value.Substring(NewIndex, _LEN_RSRVD)
                    NewIndex += _LEN_RSRVD

                Case 2
                    ' ***********************************************************************************************
                    ' RTC Item
                    ' ***********************************************************************************************
                    If Not _Rtc.Set(Value.Substring(NewIndex, RtcItem.Length)) Then
                        Return False
                    End If
                    NewIndex += RtcItem.Length

                Case Else
                    ' ***********************************************************************************************
                    ' Time Information for Undefined Type
                    ' ***********************************************************************************************
                    _CntPump.Set(Value.Substring(NewIndex, Int32Item.Length), True)
                    NewIndex += Int32Item.Length

                    ' ***********************************************************************************************
                    ' Time Information for Undefined Type
                    ' ***********************************************************************************************
                    _CntCtrl.Set(Value.Substring(NewIndex, Int32Item.Length), True)
                    NewIndex += Int32Item.Length
            End Select

            ' Returns True after any type's branch; the counters' own Set results are not checked.
            Return True
        End Function

    End Class
End Namespace
