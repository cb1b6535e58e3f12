' Builds and parses memory read and write frames for the ">" command: a read carries a size and an
' address, and a write carries a size, an address and hex data. The size and address setters store
' the request parameters. StartWithReadCheck rebuilds the command, size and address from those
' parameters, so a reply is accepted only if it echoes the request that was set. SetReadReceived
' then decodes the echoed size and address and as many hex data characters as the size asks for.
' Derived classes reuse this parse and read their own fields out of the same reply afterwards.
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.Char

    Public Class Memory
        Inherits Base.Frame

#Region "Constant defined"

        ''' <summary>
        ''' Smallest read reply data: 2 size characters, 8 address characters and one byte of data
        ''' as 2 hex characters.
        ''' </summary>
        Protected Const _LEN_READ_MIN As Integer = 12
        Protected Const _LEN_WRITE_MIN As Integer = 12

#End Region

#Region "Private parameter"

        Protected _ReadSize As Int08Item
        Protected _ReadAddr As Int32Item
        Protected _ReadData As String

#End Region

#Region "Constructor"

        Public Sub New()

            MyBase.InitializeCommand(">")

            ' The read request has two parameters (size, address) and the write request has three
            ' (size, address, data), matching ParamIndex.
            Call MyBase.InitializeReadParamNum(2)
            Call MyBase.InitializeWriteParamNum(3)

            Call Clear()

        End Sub

#End Region

#Region "Declare enumeration"
        Public Enum ParamIndex
            Size
            Address
            Data
        End Enum

#End Region

#Region "Declare property"

        ''' <summary>
        ''' The size code 00 stands for the maximum; SetReadReceived reads a size of 0 as 256 bytes.
        ''' </summary>
        Public Shared ReadOnly Property MaxSizeCode() As String
            Get
                Return "00"
            End Get
        End Property

        Public Shared ReadOnly Property MaxSizeBytes() As Integer
            Get
                Return 256
            End Get
        End Property

        Public Shared ReadOnly Property MaxSizeItem() As Integer
            Get
                Return 64
            End Get
        End Property

        ''' <summary>
        ''' Two characters are added for each byte beyond the first; for Size 4 this gives 12 + 2×3
        ''' = 18.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength(ByVal Size As Integer) As Integer
            Get
                Return _LEN_READ_MIN + (Int08Item.Length * (Size - 1))
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength(ByVal Size As Integer) As Integer
            Get
                Return _LEN_WRITE_MIN + (Int08Item.Length * (Size - 1))
            End Get
        End Property

        ''' <summary>
        ''' Shadows the base prefix with one that also includes the size and address read
        ''' parameters, so a reply for another size or address fails the StartsWith check in
        ''' SetReadReceived.
        ''' </summary>
        Public Shadows ReadOnly Property StartWithReadCheck() As String
            Get
                Dim Start As System.Text.StringBuilder = New System.Text.StringBuilder

                Start.Append(_CommCmd(CC.Cmd))
                Start.Append(_CommParam(CommDirect.Read)(ParamIndex.Size))
                Start.Append(_CommParam(CommDirect.Read)(ParamIndex.Address))

                Return Start.ToString
            End Get
        End Property

        Public ReadOnly Property ReadSize() As Int08Item
            Get
                Return _ReadSize
            End Get
        End Property

        Public ReadOnly Property ReadAddress() As Int32Item
            Get
                Return _ReadAddr
            End Get
        End Property

        Public ReadOnly Property ReadData() As String
            Get
                Return _ReadData
            End Get
        End Property

        Public ReadOnly Property WriteSize() As String
            Get
                Return _CommParam(CommDirect.Write)(ParamIndex.Size)
            End Get
        End Property

        Public ReadOnly Property WriteAddress() As String
            Get
                Return _CommParam(CommDirect.Write)(ParamIndex.Address)
            End Get
        End Property

        Public ReadOnly Property WriteData() As String
            Get
                Return _CommParam(CommDirect.Write)(ParamIndex.Data)
            End Get
        End Property

#End Region

#Region "Declare method"

        Public Sub Initialize()

            MyBase.Initialize()

            Call Clear()

        End Sub

        Private Sub Clear()

            ' #### Condition data
            Me._ReadSize = New Int08Item()
            Me._ReadAddr = New Int32Item()
            Me._ReadData = String.Empty

        End Sub

        ''' <summary>
        ''' The string form is stored as given, without the clamping that the Integer overload
        ''' applies.
        ''' </summary>
        Public Sub SetReadParamSize(Value As String)

            MyBase.SetReadParam(ParamIndex.Size, Value, Int08Item.Length, False)

        End Sub

        Public Sub SetReadParamSize(Value As Integer)

            ' Values above 256 become 0, the code that SetReadReceived reads as 256; values below
            ' 1 become 1. For example, 300 is sent as size 0 and 0 is sent as 1.
            Select Case Value
                Case Is > 256
                    Value = 0
                Case Is < 1
                    Value = 1
            End Select
            MyBase.SetReadParam(ParamIndex.Size, Value, Int08Item.Length)

        End Sub


        Public Sub SetReadParamAddress(Value As String)

            MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length, False)

        End Sub

        Public Sub SetReadParamAddress(Value As Integer)

            MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length)

        End Sub

        Public Sub SetReadParamAddress(Value As UInteger)

            MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length)

        End Sub

        Public Sub SetWriteParamSize(Value As String)

            MyBase.SetWriteParam(ParamIndex.Size, Value, Int08Item.Length, False)

        End Sub

        ''' <summary>
        ''' Applies the same clamping as SetReadParamSize(Integer).
        ''' </summary>
        Public Sub SetWriteParamSize(Value As Integer)

            Select Case Value
                Case Is > 256
                    Value = 0
                Case Is < 1
                    Value = 1
            End Select
            MyBase.SetWriteParam(ParamIndex.Size, Value, Int08Item.Length)

        End Sub

        Public Sub SetWriteParamAddress(Value As String)

            MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length, False)

        End Sub

        Public Sub SetWriteParamAddress(Value As Integer)

            MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)

        End Sub

        Public Sub SetWriteParamAddress(Value As UInteger)

            MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)

        End Sub

        ''' <summary>
        ''' Uses the data's own length as the field width, so the whole string is written as one
        ''' parameter.
        ''' </summary>
        Public Sub SetWriteParamData(Value As String)

            ' Original data length mush be times by Int16Item length
            MyBase.SetWriteParam(ParamIndex.Data, Value, Value.Length, False)

        End Sub

        Public Overloads Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If (IsSetCommReceived = True) Then
                Me._CommRecv(CommDirect.Read) = Value
            End If

            If (String.IsNullOrEmpty(Value) = True) Then
                Return False
            End If

            Dim idxDat As Integer

            ' Check received data is NAK or not
            If (Value.StartsWith(CharCode.Nak) = True) Then
                _IsNakRes = True

                Return False
            End If

            ' Data fields start right after the echoed command.
            idxDat = MyBase.WriteCommand.Length

            ' Only the minimum length is checked here; the length for the actual size is checked
            ' once the size field is known.
            If (Value.Length < idxDat + _LEN_READ_MIN) Then
                Return False
            End If

            If (Value.StartsWith(Me.StartWithReadCheck) = False) Then
                Return False
            Else
                Me._CommData(CommDirect.Read) = Value.Substring(idxDat)
            End If

            ' #### Condition data
            ' ## Size[byte] of the Data Field: data S0-S1
            Call Me._ReadSize.Set(Value.Substring(idxDat, Int08Item.Length), True)

            ' ## Address: data S2-S9
            idxDat += Int08Item.Length
            Call Me._ReadAddr.Set(Value.Substring(idxDat, Int32Item.Length), True)

            ' ## Data in Hex: data S10-(2*size+9)
            idxDat += Int32Item.Length
            ' A size field of 0 means 256 bytes, and each byte takes two hex characters; for
            ' example, size 2 needs 4 characters and size 0 needs 512.
            Dim sz As Integer = If(Me._ReadSize.Int32 = 0, 256, Me._ReadSize.Int32)

            ' Guards the Substring below against a reply shorter than its declared size; when it
            ' returns False, the size and address fields have already been updated from this
            ' reply.
            If (Value.Length < idxDat + sz * 2) Then
                Return False
            End If
            Me._ReadData = Value.Substring(idxDat, sz * 2)

            Return True

        End Function

#End Region

    End Class

End Namespace
