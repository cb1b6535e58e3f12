' Parses and rebuilds an ETMS output device entry: a one-byte function type followed by a
' 20-character name, 22 characters in all. Set stores the raw text, reads the type and decodes its
' display text through Defined.EtmsOutDevType, then reads the name. The three Is properties each
' test a single bit of the type byte.
Imports System.Text


Namespace Protocol.N7

    ''' <summary>
    ''' ETMS-デバイス関連
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EtmsOutDevInfoItem

        Private Const _LEN_NAME As Integer = 20
        Private Const _LEN_DATA As Integer = 22

        Private _SetData As String


        Private _Type As Item.Int08Item		' Function Type (by bit)  bit0:Heating, bit1:Cooling, bit7:DisableOn
        Private _Name As Item.AsciiItem		' デバイス名


        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                ' The type is written first as hex, then the name text, matching the order Set
                ' reads them.
                sb.Append(_Type.Hex)
                sb.Append(_Name.Strings)
                Return sb.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property Type() As Item.Int08Item
            Get
                Return _Type
            End Get
        End Property

        Public ReadOnly Property Name() As Item.StringsItem
            Get
                Return _Name
            End Get
        End Property

        ''' <summary>
        ''' Bits are tested by masking and checking for a result greater than zero; for example,
        ''' type 0x81 makes IsHeatingDevice and IsDisableOn true and IsCoolingDevice false.
        ''' </summary>
        Public ReadOnly Property IsHeatingDevice() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 0)
                Return ((_Type.Int32 And bit) > 0)
            End Get
        End Property

        Public ReadOnly Property IsCoolingDevice() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 1)
                Return ((_Type.Int32 And bit) > 0)
            End Get
        End Property

        Public ReadOnly Property IsDisableOn() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 7)
                Return ((_Type.Int32 And bit) > 0)
            End Get
        End Property


        Public Sub Initialize()
            _Type = New Item.Int08Item(1, Item.CalcIndex.None)
            _Name = New Item.AsciiItem(_LEN_NAME, " "c)
            _SetData = String.Empty
        End Sub

        Public Function [Set](ByVal Value As String) As Boolean
            ' 桁不足、無効な場合は処理中止
            If String.IsNullOrEmpty(Value) Then
                ' Null or empty text returns False with no item changed.
                Return False
            ElseIf Value.Length < _LEN_DATA Then
                ' Text shorter than 22 characters is rejected the same way.
                Return False
            End If

            Dim iOffset As Integer = 0
            _SetData = Value.Substring(iOffset)
            With _Type
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                .ConvertedText = Defined.EtmsOutDevType.Decode(.Hex)
                iOffset += Item.Int08Item.Length
            End With
            ' The name starts right after the type byte.
            _Name.Set(Value.Substring(iOffset, _LEN_NAME))
            iOffset += _LEN_NAME


            Return True
        End Function

    End Class

End Namespace
