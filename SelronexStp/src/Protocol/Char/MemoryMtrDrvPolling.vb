' Polls a motor driver through memory frames. One read request at a configurable address brings
' back a block of commands, status words, speed, link values, phase currents, temperatures and
' reserved values. Three write helpers send a 2-byte command to one of three configurable
' addresses. The constructor sizes every array, fills the arrays through Clear, then stores the
' addresses and sets the read parameters, in that order, because Clear and the parse index the
' arrays. SetReadReceived lets the base check the echo and size, then walks a fixed layout;
' several values are afterwards taken from the Hex text of reserved entries rather than from their
' own positions.
Imports Selronex.Stp.Item

Namespace Protocol.Char

    Public Class MemoryMtrDrvPolling
        Inherits Memory

#Region "Constant defined"

        ''' <summary>
        ''' Characters of data for one poll: the parse uses 148 + 4 × NumPhase characters, which
        ''' gives 160 for three phases.
        ''' </summary>
        Private Const _LEN_READ As Integer = 160
        ''' <summary>
        ''' Data characters of one write: a single 4-character command value.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 4

#End Region

#Region "Private parameter"

        Private _Cmd() As Int16Item

        Private _St() As Int16Item

        Private _Spd As SpeedItem

        Private _Link() As Int16Item

        Private _PhCrnt() As Int16Item
        Private _Temp() As Int16Item

        Private _Id As Int16Item

        Private _InVolt As Int16Item

        Private _TempRot() As Int16Item

        Private _TempTms() As Int16Item

        Private _MtrPwr As Int16Item
        Private _Rsrvd() As Int16Item

        ''' <summary>
        ''' Write addresses of the pump, test and TMS commands, in that order; each entry stays 0
        ''' until an address array supplies it.
        ''' </summary>
        Private _AddrCmd() As UInteger
        ''' <summary>
        ''' Address of the polled block; it stays 0 until an address array of at least four entries
        ''' supplies it.
        ''' </summary>
        Private _AddrRead As UInteger

#End Region

#Region "Declare enumeration"

        ''' <summary>
        ''' Several names share a value because each group indexes a different array: the Cmd, Link,
        ''' Temp and TempRot groups each start at 0.
        ''' </summary>
        Private Enum ItemIndex
            CmdPump = 0
            CmdTest = 1
            CmdTms = 2
            LinkCrnt = 0
            LinkVolt = 1
            LinkPwr = 2
            TempMtr = 0
            TempCtrl = 1
            TempBase = 2
            TempRotRecept = 0
            TempRotBase = 1
        End Enum

#End Region

#Region "Constructor"

        Public Sub New(Optional Address() As UInteger = Nothing)

            MyBase.New()

            ' Array sizes fix the reply layout: each extra slot adds four characters to the parse
            ' in SetReadReceived, so ReadLength and the size code in PrepareRead must stay in step
            ' with them.
            ReDim Preserve _Cmd(2)
            ReDim Preserve _St(7)
            ReDim Preserve _Link(2)
            ReDim Preserve _PhCrnt(Motor.Defined.NumPhase - 1)
            ReDim Preserve _Temp(2)
            ReDim Preserve _TempRot(1)
            ReDim Preserve _TempTms(3)
            ' Thirteen reserved values; the first eight are reused for the input voltage, rotor,
            ' TMS and motor power values after parsing.
            ReDim Preserve _Rsrvd(12)
            ReDim Preserve _AddrCmd(2)

            Call Me.Clear()

            ' Runs last, so the read parameters are in place before any reply has to pass the
            ' prefix check.
            Call InitializeAddress(Address)

        End Sub

#End Region

#Region "Declare property"

        Public Overloads Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        Public ReadOnly Property Command() As Int16Item()
            Get
                Return _Cmd
            End Get
        End Property

        Public ReadOnly Property Status() As Int16Item()
            Get
                Return _St
            End Get
        End Property

        Public ReadOnly Property Speed() As SpeedItem
            Get
                Return _Spd
            End Get
        End Property

        Public ReadOnly Property LinkCurrent() As Int16Item
            Get
                Return _Link(ItemIndex.LinkCrnt)
            End Get
        End Property

        Public ReadOnly Property LinkVoltage() As Int16Item
            Get
                Return _Link(ItemIndex.LinkVolt)
            End Get
        End Property

        Public ReadOnly Property LinkPower() As Int16Item
            Get
                Return _Link(ItemIndex.LinkPwr)
            End Get
        End Property

        Public ReadOnly Property PhaseCurrent() As Int16Item()
            Get
                Return _PhCrnt
            End Get
        End Property

        Public ReadOnly Property MotorTemp() As Int16Item
            Get
                Return _Temp(ItemIndex.TempMtr)
            End Get
        End Property

        Public ReadOnly Property CtrlTemp() As Int16Item
            Get
                Return _Temp(ItemIndex.TempCtrl)
            End Get
        End Property

        Public ReadOnly Property BaseTemp() As Int16Item
            Get
                Return _Temp(ItemIndex.TempBase)
            End Get
        End Property

        Public ReadOnly Property PumpIdResistor() As Int16Item
            Get
                Return _Id
            End Get
        End Property

        Public ReadOnly Property DcInputVoltage() As Int16Item
            Get
                Return _InVolt
            End Get
        End Property

        Public ReadOnly Property RotorTempReception() As Int16Item
            Get
                Return _TempRot(ItemIndex.TempRotRecept)
            End Get
        End Property

        Public ReadOnly Property RotorTempBase() As Int16Item
            Get
                Return _TempRot(ItemIndex.TempRotBase)
            End Get
        End Property

        Public ReadOnly Property TmsTemp() As Int16Item()
            Get
                Return _TempTms
            End Get
        End Property

        Public ReadOnly Property MotorPower() As Int16Item
            Get
                Return _MtrPwr
            End Get
        End Property

        Public ReadOnly Property Reserved() As Int16Item()
            Get
                Return _Rsrvd
            End Get
        End Property

#End Region

#Region "Declare method"

        Public Overloads Sub Initialize(Address() As UInteger)

            Call MyBase.Initialize()

            Call Me.Clear()

            Call InitializeAddress(Address)

        End Sub

        ''' <summary>
        ''' Passes the stored addresses back in, so after the resets the same addresses are kept and
        ''' the read parameters are set again.
        ''' </summary>
        Public Overloads Sub Initialize()

            Call Initialize(New UInteger() {_AddrCmd(0), _AddrCmd(1), _AddrCmd(2), _AddrRead})

        End Sub

        ''' <summary>
        ''' Resets all values without touching the addresses or frame parameters; it replaces every
        ''' item with a new object, so references obtained earlier from the properties keep their
        ''' old values.
        ''' </summary>
        Public Sub Clear()

            ' #### Driver Check
            For ii As Integer = 0 To _Cmd.Length - 1
                Me._Cmd(ii) = New Int16Item()
            Next

            For ii As Integer = 0 To _St.Length - 1
                Me._St(ii) = New Int16Item()
            Next

            Me._Spd = New SpeedItem()

            Me._Link(ItemIndex.LinkCrnt) = New Int16Item(10, CalcIndex.Divide)
            Me._Link(ItemIndex.LinkVolt) = New Int16Item(10, CalcIndex.Divide)
            Me._Link(ItemIndex.LinkPwr) = New Int16Item()

            For ii As Integer = 0 To _PhCrnt.Length - 1
                Me._PhCrnt(ii) = New Int16Item(10, CalcIndex.Divide)
            Next

            For ii As Integer = 0 To _Temp.Length - 1
                Me._Temp(ii) = New Int16Item()
            Next

            Me._Id = New Int16Item()
            Me._InVolt = New Int16Item()

            For ii As Integer = 0 To _TempRot.Length - 1
                Me._TempRot(ii) = New Int16Item()
            Next

            For ii As Integer = 0 To _TempTms.Length - 1
                Me._TempTms(ii) = New Int16Item()
            Next

            Me._MtrPwr = New Int16Item()

            For ii As Integer = 0 To _Rsrvd.Length - 1
                Me._Rsrvd(ii) = New Int16Item()
            Next

        End Sub

        Private Sub InitializeAddress(Address() As UInteger)

            ' A missing or short array leaves the remaining addresses unchanged; for example, {A,
            ' B} sets only the pump and test command addresses and keeps the read address.
            If (Address IsNot Nothing) Then
                If (Address.Length > 0) Then
                    Me._AddrCmd(0) = Address(0)
                End If
                If (Address.Length > 1) Then
                    Me._AddrCmd(1) = Address(1)
                End If
                If (Address.Length > 2) Then
                    Me._AddrCmd(2) = Address(2)
                End If
                If (Address.Length > 3) Then
                    Me._AddrRead = Address(3)
                End If
            End If

            Call PrepareRead()

        End Sub

        Public Sub PrepareRead()

            ' The size code 50 matches ReadLength when read as hexadecimal: 0x50 is 80 bytes,
            ' which is 160 characters.
            Call SetReadParam(ParamIndex.Size, "50", Int08Item.Length, False)
            Call SetReadParam(ParamIndex.Address, Me._AddrRead, Int32Item.Length)

        End Sub

        Public Sub PrepareWritePumpCommand(Value As String)

            ' Empty input becomes the command 0000; longer text is cut to its first four
            ' characters, so 12345 becomes 1234.
            If (String.IsNullOrEmpty(Value) = True) Then
                Value = "0000"
            End If
            If (Value.Length > Int16Item.Length) Then
                Value = Value.Substring(0, Int16Item.Length)
            End If

            ' A command write is always 2 bytes: size 02, an 8-character address and 4 data
            ' characters.
            Call SetWriteParam(ParamIndex.Size, "02", 2, False)
            Call SetWriteParam(ParamIndex.Address, Me._AddrCmd(0), 8)
            Call SetWriteParam(ParamIndex.Data, Value, 4, False)

        End Sub

        Public Sub PrepareWritePumpCommand(Value As SByte)

            ' X4 pads to four hex digits; for example, Byte 10 gives 000A and Int16 -1 gives FFFF.
            Call PrepareWritePumpCommand(Value.ToString("X4"))

        End Sub

        Public Sub PrepareWritePumpCommand(Value As Byte)

            Call PrepareWritePumpCommand(Value.ToString("X4"))

        End Sub

        Public Sub PrepareWritePumpCommand(Value As Int16)

            Call PrepareWritePumpCommand(Value.ToString("X4"))

        End Sub

        Public Sub PrepareWritePumpCommand(Value As UInt16)

            Call PrepareWritePumpCommand(Value.ToString("X4"))

        End Sub


        Public Sub PrepareWriteTestCommand(Value As String)

            If (String.IsNullOrEmpty(Value) = True) Then
                Value = "0000"
            End If
            If (Value.Length > Int16Item.Length) Then
                Value = Value.Substring(0, Int16Item.Length)
            End If

            Call SetWriteParam(ParamIndex.Size, "02", 2, False)
            Call SetWriteParam(ParamIndex.Address, Me._AddrCmd(1), 8)
            Call SetWriteParam(ParamIndex.Data, Value, 4, False)

        End Sub

        Public Sub PrepareWriteTestCommand(Value As SByte)

            ' Unlike the pump command overloads, X adds no padding, so Byte 10 is passed on as A.
            Call PrepareWriteTestCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTestCommand(Value As Byte)

            Call PrepareWriteTestCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTestCommand(Value As Int16)

            Call PrepareWriteTestCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTestCommand(Value As UInt16)

            Call PrepareWriteTestCommand(Value.ToString("X"))

        End Sub


        Public Sub PrepareWriteTmsCommand(Value As String)

            If (String.IsNullOrEmpty(Value) = True) Then
                Value = "0000"
            End If
            If (Value.Length > Int16Item.Length) Then
                Value = Value.Substring(0, Int16Item.Length)
            End If

            Call SetWriteParam(ParamIndex.Size, "02", 2, False)
            Call SetWriteParam(ParamIndex.Address, Me._AddrCmd(2), 8)
            Call SetWriteParam(ParamIndex.Data, Value, 4, False)

        End Sub

        Public Sub PrepareWriteTmsCommand(Value As SByte)

            ' Formatted without padding, as in the test command overloads.
            Call PrepareWriteTmsCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTmsCommand(Value As Byte)

            Call PrepareWriteTmsCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTmsCommand(Value As Int16)

            Call PrepareWriteTmsCommand(Value.ToString("X"))

        End Sub

        Public Sub PrepareWriteTmsCommand(Value As UInt16)

            Call PrepareWriteTmsCommand(Value.ToString("X"))

        End Sub


        Public Overloads Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If (MyBase.SetReadReceived(Value, IsSetCommReceived) = False) Then
                Return False
            End If

            ' #### Driver check
            Dim idxDat As Integer = 12

            ' Offset 12 is absolute in the whole reply, as in MemoryAutotest; the three command
            ' words come first.
            For ii As Integer = 0 To _Cmd.Length - 1
                Me._Cmd(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)   ' 00-02
                idxDat += Int16Item.Length
            Next

            ' Five words between the commands and the status words are skipped and stored nowhere.
            idxDat += Int16Item.Length * 5

            For ii As Integer = 0 To _St.Length - 1
                Me._St(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)    ' 00A2-00AF
                idxDat += Int16Item.Length
            Next

            ' Speed is a single four-character word, parsed by its own item type.
            Me._Spd.Set(Value.Substring(idxDat, Int16Item.Length), True)         ' 00B0-00B3
            idxDat += Int16Item.Length

            For ii As Integer = 0 To _Link.Length - 1
                Me._Link(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)   ' 00C0-00C9
                idxDat += Int16Item.Length
            Next


            ' The number of phase currents is Motor.Defined.NumPhase, so every later field moves
            ' with it.
            For ii As Integer = 0 To _PhCrnt.Length - 1
                Me._PhCrnt(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)   ' 00CA-00CF
                idxDat += Int16Item.Length
            Next

            For ii As Integer = 0 To _Temp.Length - 1
                Me._Temp(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)   ' 00D0-00D5
                idxDat += Int16Item.Length
            Next

            Me._Id.Set(Value.Substring(idxDat, Int16Item.Length), True)            ' 00DA-00DD
            idxDat += Int16Item.Length

            For ii As Integer = 0 To _Rsrvd.Length - 1
                Me._Rsrvd(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)   ' 00DE-0109
                idxDat += Int16Item.Length
            Next

            ' From here idxDat indexes _Rsrvd instead of the reply: entry 0 is the input voltage,
            ' entries 1-2 the rotor temperatures, entries 3-6 the TMS temperatures and entry 7 the
            ' motor power; entries 8-12 are only kept in Reserved.
            idxDat = 0
            Me._InVolt.Set(_Rsrvd(idxDat).Hex, True)      ' 00E0-00E3
            idxDat += 1

            For ii As Integer = 0 To _TempRot.Length - 1
                ' idxDat is advanced only after the loop, so each element is read from the group's
                ' start index plus its own counter.
                Me._TempRot(ii).Set(_Rsrvd(ii + idxDat).Hex, True)   ' 00E8-00EF
            Next
            idxDat += _TempRot.Length

            For ii As Integer = 0 To _TempTms.Length - 1
                Me._TempTms(ii).Set(_Rsrvd(ii + idxDat).Hex, True)   ' 00F0-00F7
            Next
            idxDat += _TempTms.Length

            ' With 1 + 2 + 4 entries used before it, motor power comes from reserved entry 7.
            Me._MtrPwr.Set(_Rsrvd(idxDat).Hex, True)
            idxDat += 1

            Return True

        End Function

#End Region

    End Class

End Namespace
