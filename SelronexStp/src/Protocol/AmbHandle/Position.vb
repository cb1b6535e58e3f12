' Decodes a block of signed words into status, position, peak and vibration items, and lets
' callers set two command words for writing. The constructor and Initialize size the arrays,
' rebuild every item through Clear and then apply full-scale values to those items, so Clear must
' run before either full-scale setter. SetReadValues reads the word set at index 1, fills items at
' fixed offsets taken from ItemIndex, and derives a vibration value and an angle from each R/Q
' pair. The radial full-scale value covers the H and B channels, and the axial one covers the Z
' channel.
Option Explicit On
Option Strict On

Imports Selronex.Stp.Item.Amb.Defined

Namespace Protocol.AmbHandle
Public Class Position
    Inherits Base

    ''' <summary>
    ''' Offsets into the read word set run from 0 to 17; Cmd0 and Cmd1 reuse the values 1 and 2 but
    ''' index write parameters, not read words.
    ''' </summary>
    Private Enum ItemIndex
        St0 = 0
        PosXh = 1
        PosYh = 2
        PosXb = 3
        PosYb = 4
        PosZ = 5
        PeakXh = 6
        PeakYh = 7
        PeakXb = 8
        PeakYb = 9
        PeakZ = 10
        VibRH = 11
        VibQH = 12
        VibRB = 13
        VibQB = 14
        VibRZ = 15
        VibQZ = 16
        St1 = 17

        Cmd0 = 1
        Cmd1 = 2
    End Enum

    Private Const _NUM_ST As Integer = 2

    Private Const _MAX_NUM_CMD As Integer = 2

    ''' <summary>
    ''' Hold the full-scale values that were last applied; a zero passed to a setter is replaced by
    ''' a default first, so these fields hold the resolved value.
    ''' </summary>
    Private _FsvPosRa As Short
    Private _FsvPosAx As Short

    Private _St() As Selronex.Stp.Item.Int16Item
    Private _Pos() As Selronex.Stp.Item.FsvRequired16Item
    Private _Peak() As Selronex.Stp.Item.FsvRequired16Item
    Private _VibR() As Selronex.Stp.Item.FsvRequired16Item
    Private _VibQ() As Selronex.Stp.Item.FsvRequired16Item
    ''' <summary>
    ''' Filled per vibration channel by SetReadValues from the R/Q pairs rather than read directly.
    ''' </summary>
    Private _Vib() As Double
    Private _Angle() As Double

    Public Sub New()
        InitializeReadHandle(CByte(33))
        InitializeWriteHandle(CByte(161))

        ' The arrays are sized before Clear because Clear fills each one up to its length.
        System.Array.Resize(_St, _NUM_ST)
        System.Array.Resize(_Pos, NumAxis)
        System.Array.Resize(_Peak, NumAxis)
        System.Array.Resize(_VibR, NumVib)
        System.Array.Resize(_VibQ, NumVib)
        System.Array.Resize(_Vib, NumVib)
        System.Array.Resize(_Angle, NumVib)

        Call Clear()

        ' Must follow Clear, which creates the items these setters write into; passing 0 selects
        ' the default values.
        Call _
            SetFsvPositionRadial(0)

        Call _
            SetFsvPositionAxial(0)
    End Sub

    Public ReadOnly Property FsvPositionRadial() As Short
        Get
            Return _
                _FsvPosRa
        End Get
    End Property

    Public ReadOnly Property FsvPositionAxial() As Short
        Get
            Return _
                _FsvPosAx
        End Get
    End Property

    Public ReadOnly Property Status() As Selronex.Stp.Item.Int16Item()
        Get
            Return _
                _St
        End Get
    End Property

    Public ReadOnly Property Pos() As Selronex.Stp.Item.FsvRequired16Item()
        Get
            Return _
                _Pos
        End Get
    End Property

    Public ReadOnly Property Peak() As Selronex.Stp.Item.FsvRequired16Item()
        Get
            Return _
                _Peak
        End Get
    End Property

    Public ReadOnly Property VibR() As Selronex.Stp.Item.FsvRequired16Item()
        Get
            Return _
                _VibR
        End Get
    End Property

    Public ReadOnly Property VibQ() As Selronex.Stp.Item.FsvRequired16Item()
        Get
            Return _
                _VibQ
        End Get
    End Property

    Public ReadOnly Property Vibration() As Double()
        Get
            Return _
                _Vib
        End Get
    End Property

    Public ReadOnly Property Angle() As Double()
        Get
            Return _
                _Angle
        End Get
    End Property

    Public Overloads Sub Initialize()
        Call _
            MyBase.Initialize()

        Call _
            Clear()

        ' Clear replaced every item with one whose full-scale is 0, so both values are applied
        ' again; any custom value set earlier reverts to its default here.
        Call _
            SetFsvPositionRadial(0)

        Call _
            SetFsvPositionAxial(0)
    End Sub

    ''' <summary>
    ''' Builds fresh items with 1.0 and CalcIndex.None, and with a full-scale of 0 where one
    ''' applies, then zeroes the derived vibration and angle arrays.
    ''' </summary>
    Private Overloads Sub Clear()
        Call _
            MyBase.Clear()

        For _IndexIttr As Integer = 0 To (_St.Length - 1)
            _St(_IndexIttr) = _
                New Item.Int16Item(1.0R, Stp.Item.CalcIndex.None)
        Next
        For _IndexIttr As Integer = 0 To (_Pos.Length - 1)
            _Pos(_IndexIttr) = _
                New Item.FsvRequired16Item(1.0R, Stp.Item.CalcIndex.None, 0S)
        Next
        For _IndexIttr As Integer = 0 To (_Peak.Length - 1)
            _Peak(_IndexIttr) = _
                New Item.FsvRequired16Item(1.0R, Stp.Item.CalcIndex.None, 0S)
        Next
        For _IndexIttr As Integer = 0 To (_VibR.Length - 1)
            _VibR(_IndexIttr) = _
                New Item.FsvRequired16Item(1.0R, Stp.Item.CalcIndex.None, 0S)
        Next
        For _IndexIttr As Integer = 0 To (_VibQ.Length - 1)
            _VibQ(_IndexIttr) = _
                New Item.FsvRequired16Item(1.0R, Stp.Item.CalcIndex.None, 0S)
        Next

        System.Array.Clear(_Vib, 0, _Vib.Length)
        System.Array.Clear(_Angle, 0, _Angle.Length)
    End Sub

    Public Sub SetFsvPositionRadial(Optional ByVal Fsv As Short = 0)
        ' Zero stands for the default, so zero itself can never be stored; for example,
        ' SetFsvPositionRadial() stores Scale.DefaultFsvPositionRadial.
        If (Fsv = 0) Then
            Fsv = _
                Scale.DefaultFsvPositionRadial
        End If

        _FsvPosRa = _
            Fsv

        ' Indices 0 to 3 of Pos and Peak and 0 to 1 of the vibration pairs take the radial value;
        ' with the axial setter's indices 4 and 2, NumAxis must be at least 5 and NumVib at least
        ' 3.
        _Pos(0).Fsv = _
            _FsvPosRa
        _Pos(1).Fsv = _
            _FsvPosRa
        _Pos(2).Fsv = _
            _FsvPosRa
        _Pos(3).Fsv = _
            _FsvPosRa
        _Peak(0).Fsv = _
            _FsvPosRa
        _Peak(1).Fsv = _
            _FsvPosRa
        _Peak(2).Fsv = _
            _FsvPosRa
        _Peak(3).Fsv = _
            _FsvPosRa
        _VibR(0).Fsv = _
            _FsvPosRa
        _VibR(1).Fsv = _
            _FsvPosRa
        _VibQ(0).Fsv = _
            _FsvPosRa
        _VibQ(1).Fsv = _
            _FsvPosRa
    End Sub

    Public Sub SetFsvPositionAxial(Optional ByVal Fsv As Short = 0)
        If (Fsv = 0) Then
            Fsv = _
                Scale.DefaultFsvPositionAxial
        End If

        _FsvPosAx = _
            Fsv

        ' Index 4 of Pos and Peak and index 2 of the vibration pairs form the axial channel.
        _Pos(4).Fsv = _
            _FsvPosAx
        _Peak(4).Fsv = _
            _FsvPosAx
        _VibR(2).Fsv = _
            _FsvPosAx
        _VibQ(2).Fsv = _
            _FsvPosAx
    End Sub

    Public Sub SetWriteParamCommand(ByVal Index As Integer, ByVal Value As Short)
        Select Case (Index)
            Case 0 : Call SetParam(ItemIndex.Cmd0, Value)
            Case 1 : Call SetParam(ItemIndex.Cmd1, Value)
            ' Only indices 0 and 1 exist; any other index throws a plain Exception before anything
            ' is set.
            Case Else : Throw New Exception
        End Select
    End Sub

    Public Sub SetWriteParamCommand(ByVal Index As Integer, ByVal Value As String)
        Dim _Value As Short
        ' The text is read as hex without a prefix, so "1A" gives 26 and "FFFF" gives -1; text
        ' that fails to parse leaves 0, which is still written if the index is valid.
        Short.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, _Value)
        Select Case (Index)
            Case 0 : Call SetParam(ItemIndex.Cmd0, _Value)
            Case 1 : Call SetParam(ItemIndex.Cmd1, _Value)
            Case Else : Throw New Exception
        End Select
    End Sub

    ''' <summary>
    ''' Passes the two command item indices on to the base overload.
    ''' </summary>
    Public Overloads Sub ApplyWriteParam()
        Call _
            ApplyWriteParam(ItemIndex.Cmd0, ItemIndex.Cmd1)
    End Sub

    Protected Overrides Sub SetReadValues()
        ' Declared with upper bound NumVib, so it has one more element than there are channels;
        ' entries 0 and 1 take the radial value and entry 2 the axial one, matching the split in
        ' the full-scale setters.
        Dim _FsvPosMesBuf(NumVib) As Short

        _FsvPosMesBuf(0) = _
            _FsvPosRa
        _FsvPosMesBuf(1) = _
            _FsvPosRa
        _FsvPosMesBuf(2) = _
            _FsvPosAx

        _St(0).Set( _
            _WordData(1)(CInt(ItemIndex.St0)).Signed)
        _St(1).Set( _
            _WordData(1)(CInt(ItemIndex.St1)).Signed)

        ' Pos and Peak read consecutive words; for example, axis 2 reads words 3 and 8.
        For _IndexIttr As Integer = 0 To (NumAxis - 1)
            _Pos(_IndexIttr).Set( _
                _WordData(1)(CInt(ItemIndex.PosXh) + _IndexIttr).Signed, 0)
            _Peak(_IndexIttr).Set( _
                _WordData(1)(CInt(ItemIndex.PeakXh) + _IndexIttr).Signed, 0)
        Next

        ' R and Q words alternate, so channel i reads R at 11+2i and Q at 12+2i; channel 1
        ' therefore reads words 13 and 14.
        For _IndexIttr As Integer = 0 To (NumVib - 1)
            _VibR(_IndexIttr).Set( _
                _WordData(1)(CInt(ItemIndex.VibRH) + (_IndexIttr * 2)).Signed, 0)
            _VibQ(_IndexIttr).Set( _
                _WordData(1)(CInt(ItemIndex.VibQH) + (_IndexIttr * 2)).Signed, 0)

            ' The vibration value uses the channel's full-scale from the buffer, while the angle
            ' uses only the raw R and Q values.
            _Vib(_IndexIttr) = _
                Selronex.Stp.Conv.Calc.Vibration(_VibR(_IndexIttr).Signed, _VibQ(_IndexIttr).Signed, _FsvPosMesBuf(_IndexIttr), True)
            _Angle(_IndexIttr) = _
                Selronex.Stp.Conv.Calc.Angle(_VibR(_IndexIttr).Signed, _VibQ(_IndexIttr).Signed, False)
        Next
    End Sub
End Class
End Namespace
