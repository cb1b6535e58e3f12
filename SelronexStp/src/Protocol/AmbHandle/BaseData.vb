' Maps a block of sixteen signed 16-bit data words, framed by two status words, onto typed items.
' Reads come from the base's second word buffer, where the first status sits at position 0, the
' data at positions 1 to 16 and the second status at 17. Writes are staged one position at a time
' with SetWriteParamData and then sent together by ApplyWriteParam.
Namespace Protocol.AmbHandle

    Public Class BaseData : Inherits Base

#Region "Constants"

        Private Const _NUM_ST As Integer = 2                    ' ステータス数
        Private Const _MAX_NUM_DATA As Integer = 16
        ''' <summary>
        ''' Positions in the read buffer: DataTopPtr is where Data(0) lands, so Data(i) comes from
        ''' position 1 + i, and position 17 is left for the second status.
        ''' </summary>
        Private Enum ItemIndex

            ' Status
            St0 = 0
            DataTopPtr = 1
            ' Status
            St1 = 17

        End Enum

#End Region

#Region "Member fields"

        Private _St() As Item.Int16Item                 ' ステータス
        Private _Data() As Item.Int16Item

#End Region

#Region "Constructor & finalizer"

        Public Sub New()

            ReDim Preserve _St(_NUM_ST - 1)
            ReDim Preserve _Data(_MAX_NUM_DATA - 1)

            Clear()

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Status() As Item.Int16Item()
            Get
                Return _St
            End Get
        End Property


        Public ReadOnly Property Data() As Item.Int16Item()
            Get
                Return _Data
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Initialize()メソッドはアプリ起動時にのみコールされる。
        ''' </summary>
        Public Shadows Sub Initialize()

            MyBase.Initialize()
            Clear()

        End Sub

        Private Sub Clear()

            MyBase.Clear()

            For i As Integer = 0 To _St.Length - 1
                _St(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next
            For i As Integer = 0 To _Data.Length - 1
                _Data(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next

        End Sub

        ''' <summary>
        ''' Accepts only indexes 0 to 15 and stages the value as text at position 1 + Index, so
        ''' Index 0 goes to position 1 and Index 16 throws.
        ''' </summary>
        Public Sub SetWriteParamData(Index As Integer, Value As Int16)
            If Index > -1 AndAlso Index < _MAX_NUM_DATA Then
                SetWriteParam(1 + Index, Value.ToString, -1, False)
            Else
                Throw New Exception
            End If
        End Sub

        Public Overloads Sub ApplyWriteParam()
            ApplyWriteParam(1, _MAX_NUM_DATA)
        End Sub

#End Region

#Region "implementing Base"

        Protected Overrides Sub SetReadValues()

            _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
            _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
            For i As Integer = 0 To _Data.Length - 1
                _Data(i).Set(_WordData(1)(ItemIndex.DataTopPtr + i).Signed)
            Next

        End Sub

#End Region


    End Class
End Namespace
