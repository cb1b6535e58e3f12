Namespace Stp.Config

    ''' <summary>
    '''  Class for Scope Channel Setting.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class ScopeChannelSetting

        ' ( Revision History )  move back to V1.20.4
        ' 1.00 First Release
        ' 1.01 modify OffsetIndexX 2nd Axis to 2,560
        ' 1.02 
        ' 1.03
        ' 1.04
        ' 1.05
        ' 1.06
        ' 1.11 add MaxNumDivDb MaxNumDivFrq
        ' 1.20.1 add CursorWaveformIndex
        ' 1.20.2 2014/07/24 add ScopeStoringSpeedGroupIndex
        ' -> remove TimeTriggerDelayIndex
        ' 1.20.03 2014/08/04 add UnitWithDivStrings
        ' 1.20.04 2014/08/22 reset 1.20.03 (same as 1.20.02 release)

        ' ( Version-J Memo General )
        ' - Add Property: "CursorSpectrumIndex"
        '   Used for In/Decrement of Index Variable "_CurSpctIndex".
        '   This index is used for Spectrum Cursor on SCOPE-FFT Dialog.
        '   It will remember the "CursorSpct" as Frequency on Pump Type Dialog when FormClosing.
        '   b.c. Magnitude Division of X-Axis on SCOPE-FFT Dialog is changed.

        '/* constant--------------------------------------------------------------------------------------*/
        Private Const _MAX_NUM_DATA As Integer = 4608
        ''' <summary>
        ''' The drawing-area count starts at two, so a fresh setting accepts DrawingAreaIndex 0 or 1
        ''' until SetMaxNumDrawingArea changes it.
        ''' </summary>
        Private Const _DEF_MAX_AREA As Integer = 2
        ''' <summary>
        ''' Ten magnitude divisions give OffsetIndexY a default span of -5 to 5, because that setter
        ''' halves the count with a right shift.
        ''' </summary>
        Private Const _DEF_MAX_DIV_MAG As Integer = 10
        '>= 1.05
        Private Const _DEF_MAX_DIV_TIME As Integer = 12
        ''' <summary>
        ''' Ten dB divisions give OffsetIndexDb a default span of -5 to 5, halved the same way as
        ''' the magnitude divisions.
        ''' </summary>
        Private Const _DEF_MAX_DIV_DB As Integer = 10
        Private Const _DEF_MAX_DIV_FRQ As Integer = 10

        Private Const _DEF_VISIBLE As Boolean = False
        Private Const _DEF_INDEX As Integer = 0
        ''' <summary>
        ''' The default magnitude index of 2 matches the DefaultValue attribute on MagnitudeIndex,
        ''' so the serialized default and the constructed default agree.
        ''' </summary>
        Private Const _DEF_INDEX_MAG As Integer = 2 ' index of ScopeType.MagnitimudePosition
        '* value of _DEF_MAG_TIME -> DecibelDiv.values(_DEF_INDEX)

        ' number of member
        Private _MaxNumArea As Integer
        ''' <summary>
        ''' These division counts are the bounds for the offset setters, so changing one through its
        ''' SetMaxNumDiv method moves the range of the offset values set after it.
        ''' </summary>
        Private _MaxNumDivMag As Integer
        Private _MaxNumDivTime As Integer
        Private _MaxNumDivDb As Integer
        Private _MaxNumDivFrq As Integer

        ' full-scale value for each scope type
        Private _FsvDef() As Double

        ' selectability
        Private _Visible As Boolean
        ''' <summary>
        ''' These cursor flags are not reset by Initialize and keep whatever was last assigned.
        ''' </summary>
        Private _VisibleCurWave As Boolean
        Private _VisibleCurSpct As Boolean

        ' combo
        Private _AreaIndex As Integer

        ' slider
        Private _OffsetIndexX As Integer
        Private _OffsetIndexY As Integer
        Private _OffsetIndexDb As Integer

        ' textbox
        Private _MagIndex As Integer
        Private _DbIndex As Integer
        Private _CurWaveIndex As Integer
        ''' <summary>
        ''' This spectrum cursor index is bounded by the FFT data count for the 2304 size type
        ''' rather than by _MAX_NUM_DATA.
        ''' </summary>
        Private _CurSpctIndex As Integer

        ' display
        Private _ChIndex As Protocol.AmbHandle.ChannelAddressIndex
        ''' <summary>
        ''' The scope type is never set directly; it is derived from the channel in
        ''' SetScopeChannelInfo and selects the magnitude table, the unit text and the full-scale
        ''' slot.
        ''' </summary>
        Private _ScopeTypeIndex As Defined.ScopeTypeIndex
        ''' <summary>
        ''' The active full-scale value is copied out of _FsvDef when the channel is assigned, so it
        ''' does not follow later changes to _FsvDef until the channel is set again.
        ''' </summary>
        Private _Fsv As Double

        '/* constructor-------------------------------------------------------------------------------------*/
        Public Sub New()
            ' _FsvDef gets one slot per ScopeTypeIndex member, and Initialize then writes slots 0
            ' to 6, so the enum must have at least seven members or Initialize fails on the index.
            Array.Resize(_FsvDef, [Enum].GetValues(GetType(Defined.ScopeTypeIndex)).Length)
            ' Initialize runs after the resize because it writes into _FsvDef.
            Call Initialize()
        End Sub

        '/* property----------------------------------------------------------------------------------------*/
        ' READ ONLY
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property MaxNumDrawingArea() As Integer
            Get
                Return _MaxNumArea
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property MaxNumDivMag() As Integer
            Get
                Return _MaxNumDivMag
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property MaxNumDivTime() As Integer
            Get
                Return _MaxNumDivTime
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property MaxNumDivDb() As Integer
            Get
                Return _MaxNumDivDb
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property MaxNumDivFrq() As Integer
            Get
                Return _MaxNumDivFrq
            End Get
        End Property

        ' READ/WRITE
        <System.ComponentModel.DefaultValue(0)> _
        Public Property ChannelIndex() As Protocol.AmbHandle.ChannelAddressIndex
            Get
                Return _ChIndex
            End Get
            Set(ByVal value As Protocol.AmbHandle.ChannelAddressIndex)
                ' Setting the channel also sets the scope type, the full-scale value and the
                ' Visible flag in one step, so a Visible value assigned before this is
                ' overwritten.
                Call SetScopeChannelInfo(value)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(False)> _
        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                _Visible = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(False)> _
        Public Property VisibleCursorWave() As Boolean
            Get
                Return _VisibleCurWave
            End Get
            Set(ByVal value As Boolean)
                _VisibleCurWave = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(False)> _
        Public Property VisibleCursorSpectrum() As Boolean
            Get
                Return _VisibleCurSpct
            End Get
            Set(ByVal value As Boolean)
                _VisibleCurSpct = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property DrawingAreaIndex() As Integer
            Get
                Return _AreaIndex
            End Get
            Set(ByVal value As Integer)
                _AreaIndex = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property OffsetIndexX() As Integer
            Get
                Return _OffsetIndexX
            End Get
            Set(ByVal value As Integer)
                ' The new value is passed through AdjustMinMax with bounds -_MaxNumDivTime and
                ' +_MaxNumDivTime, which are -12 and 12 with the default count.
                _OffsetIndexX = Defined.Method.AdjustMinMax(value, -_MaxNumDivTime, _MaxNumDivTime, False)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property OffsetIndexY() As Integer
            Get
                Return _OffsetIndexY
            End Get
            Set(ByVal value As Integer)
                ' The bounds are half the magnitude division count on each side; with
                ' SetMaxNumDivMagnitude(7), 7 >> 1 gives 3 and the span is -3 to 3.
                _OffsetIndexY = Defined.Method.AdjustMinMax(value, -(_MaxNumDivMag >> 1), _MaxNumDivMag >> 1, False)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property OffsetIndexDb() As Integer
            Get
                Return _OffsetIndexDb
            End Get
            Set(ByVal value As Integer)
                ' The bounds are half the dB division count on each side, because the minimum of 2
                ' in SetMaxNumDivDb keeps the half at 1 or more.
                _OffsetIndexDb = Defined.Method.AdjustMinMax(value, -(_MaxNumDivDb >> 1), _MaxNumDivDb >> 1, False)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_INDEX_MAG)> _
        Public Property MagnitudeIndex() As Integer
            Get
                Return _MagIndex
            End Get
            Set(ByVal value As Integer)
                ' The allowed range depends on the current scope type, so ChannelIndex must be
                ' assigned before this property; while the type is None, AdjustMagIndex returns 0
                ' for any input.
                _MagIndex = AdjustMagIndex(value)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property DecibelIndex() As Integer
            Get
                Return _DbIndex
            End Get
            Set(ByVal value As Integer)
                ' The upper bound is the last index of DecibelDiv.Values, so DbUnitValue and
                ' DbUnitStrings can index their tables with _DbIndex.
                _DbIndex = Defined.Method.AdjustMinMax(value, 0, Defined.DecibelDiv.Values.Length - 1, False)
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property CursorWaveformIndex() As Integer
            Get
                Return _CurWaveIndex
            End Get
            Set(ByVal value As Integer)
                ' The waveform cursor has bounds 0 and 4607, one below _MAX_NUM_DATA.
                _CurWaveIndex = Defined.Method.AdjustMinMax(value, 0, _MAX_NUM_DATA - 1, False)
            End Set
        End Property

        ' >= 1.20.04
        <System.ComponentModel.DefaultValue(0)> _
        Public Property CursorSpectrumIndex() As Integer
            Get
                Return _CurSpctIndex
            End Get
            Set(ByVal value As Integer)
                _CurSpctIndex = Defined.Method.AdjustMinMax(value, 0, Defined.FftDataSize.GetFftDataNum(Defined.FftDataSize.Type._2304) - 1, False)
            End Set
        End Property

        ' READ ONLY
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property Fsv() As Double
            Get
                Return _Fsv
            End Get
        End Property

        ' READ ONLY
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property UnitStrings() As String
            Get
                ' The unit text is looked up by the integer value of the scope type, so the
                ' UnitStrings table must have one entry for each ScopeTypeIndex value.
                Return Defined.ScopeType.UnitStrings(CInt(_ScopeTypeIndex))
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DivUnitValue() As Double
            Get
                Return GetDivUnitValue()
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Default Public ReadOnly Property DivUnitStrings(ByVal WithDiv As Boolean) As String
            Get
                Return GetDivUnitStrings(WithDiv)
            End Get
        End Property

        ' READ ONLY
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DbUnitValue() As Double
            Get
                Return Defined.DecibelDiv.Values(_DbIndex)
            End Get
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DbUnitStrings(Optional ByVal WithDiv As Boolean = False) As String
            Get
                ' The dB text comes from one of two parallel tables chosen by WithDiv, both
                ' indexed by _DbIndex, which the DecibelIndex setter keeps within
                ' DecibelDiv.Values.
                If WithDiv Then
                    Return Defined.DecibelDiv.StringsWithDiv(_DbIndex)
                Else
                    Return Defined.DecibelDiv.Strings(_DbIndex)
                End If
            End Get
        End Property

        '/* method------------------------------------------------------------------------------------------*/
        Public Sub Initialize()
            ' number of member
            _MaxNumArea = _DEF_MAX_AREA
            _MaxNumDivMag = _DEF_MAX_DIV_MAG
            _MaxNumDivTime = _DEF_MAX_DIV_TIME
            _MaxNumDivDb = _DEF_MAX_DIV_DB
            _MaxNumDivFrq = _DEF_MAX_DIV_FRQ
            ' full-scale value for each scope type
            _FsvDef(0) = 1.0
            _FsvDef(1) = Protocol.AmbHandle.Scale.DefaultFsvPositionRadial
            _FsvDef(2) = Protocol.AmbHandle.Scale.DefaultFsvPositionAxial
            ' The current default is divided by 1000.0, the same scaling that SetFsv applies to
            ' the device value, so both sources give the same unit.
            _FsvDef(3) = Protocol.AmbHandle.Scale.DefaultFsvCurrent / 1000.0
            _FsvDef(4) = Protocol.AmbHandle.Scale.DefaultFsvAngle
            _FsvDef(5) = Protocol.AmbHandle.Scale.DefaultFsvSpeed
            _FsvDef(6) = Protocol.AmbHandle.Scale.DefaultFsvVoltage
            ' selectability
            _Visible = _DEF_VISIBLE
            ' combo
            _AreaIndex = _DEF_INDEX
            ' slider
            _OffsetIndexX = _DEF_INDEX
            _OffsetIndexY = _DEF_INDEX
            _OffsetIndexDb = _DEF_INDEX
            ' textbox
            _MagIndex = _DEF_INDEX_MAG
            _DbIndex = _DEF_INDEX
            ' display
            _ChIndex = CType(_DEF_INDEX, Protocol.AmbHandle.ChannelAddressIndex)
            _ScopeTypeIndex = CType(_DEF_INDEX, Defined.ScopeTypeIndex)
            ' _DEF_INDEX is 0, so the start state is channel 0, type 0 and the neutral full-scale
            ' value 1.0 from slot 0.
            _Fsv = _FsvDef(_DEF_INDEX)
        End Sub

        Public Sub SetMaxNumDrawingArea(ByVal Value As Integer)
            ' A value below 1 is raised to 1, so at least one drawing area always exists.
            If Value < 1 Then Value = 1
            _MaxNumArea = Value
            ' The area index is checked again against the new count; shrinking the count from 2 to
            ' 1 leaves index 0 as the only allowed value.
            _AreaIndex = Defined.Method.AdjustMinMax(_AreaIndex, 0, _MaxNumArea - 1, True)
        End Sub

        Public Sub SetMaxNumDivMagnitude(ByVal Value As Integer)
            ' The minimum of 2 keeps the halved offset range at -1 to 1 or wider.
            If Value < 2 Then Value = 2
            _MaxNumDivMag = Value
        End Sub

        Public Sub SetMaxNumDivTime(ByVal Value As Integer)
            ' The minimum of 2 keeps the time offset range at -2 to 2 or wider.
            If Value < 2 Then Value = 2
            _MaxNumDivTime = Value
        End Sub

        Public Sub SetMaxNumDivDb(ByVal Value As Integer)
            If Value < 2 Then Value = 2
            _MaxNumDivDb = Value
        End Sub

        Public Sub SetMaxNumDivFrq(ByVal Value As Integer)
            If Value < 2 Then Value = 2
            _MaxNumDivFrq = Value
        End Sub

        ''' <summary>
        ''' Only the per-type table is refreshed, not the active _Fsv, so the new scale applies
        ''' after ChannelIndex is set again.
        ''' </summary>
        Public Sub SetFsv(ByVal Value As Protocol.AmbHandle.Scale)
            Dim Scl As Protocol.AmbHandle.Scale = Value

            ' Each full-scale value is read as the Int16 value of the IntItem and widened to
            ' Double; slot 0 keeps its 1.0.
            _FsvDef(1) = CType(Scl.FsvPositionRadial, Item.IntItem).Int16
            _FsvDef(2) = CType(Scl.FsvPositionAxial, Item.IntItem).Int16
            ' Current is divided by 1000.0 like its default in Initialize, so a raw 2500 becomes
            ' 2.5.
            _FsvDef(3) = CType(Scl.FsvCurrent, Item.IntItem).Int16 / 1000.0
            _FsvDef(4) = CType(Scl.FsvAngle, Item.IntItem).Int16
            _FsvDef(5) = CType(Scl.FsvSpeed, Item.IntItem).Int16
            _FsvDef(6) = CType(Scl.FsvVoltage, Item.IntItem).Int16

            ' Only the local reference is cleared here; the caller's Scale object is left as it
            ' is.
            Scl = Nothing
        End Sub

        Public Sub AdjustDrawingArea(ByVal Adjust As Integer)
            ' The upper bound is the area count minus Adjust; with 2 areas and Adjust 2 only index
            ' 0 remains, and Adjust 1 gives the same range as SetMaxNumDrawingArea.
            _AreaIndex = Defined.Method.AdjustMinMax(_AreaIndex, 0, _MaxNumArea - Adjust, True)
        End Sub

        Private Function AdjustMagIndex(ByVal Index As Integer) As Integer
            Dim Result As Integer = 0
            ' Each scope type has its own magnitude table, and the index is bounded by the last
            ' index of that table; radial and axial position share one table.
            Select Case _ScopeTypeIndex
                Case Defined.ScopeTypeIndex.PositionRadial, Defined.ScopeTypeIndex.PositionAxial
                    Result = Defined.Method.AdjustMinMax(Index, 0, Defined.ScopeType.MagnitudePosition.Length - 1, False)
                Case Defined.ScopeTypeIndex.Current
                    Result = Defined.Method.AdjustMinMax(Index, 0, Defined.ScopeType.MagnitudeCurrent.Length - 1, False)
                Case Defined.ScopeTypeIndex.Angle
                    Result = Defined.Method.AdjustMinMax(Index, 0, Defined.ScopeType.MagnitudeAngle.Length - 1, False)
                Case Defined.ScopeTypeIndex.Speed
                    Result = Defined.Method.AdjustMinMax(Index, 0, Defined.ScopeType.MagnitudeSpeed.Length - 1, False)
                Case Defined.ScopeTypeIndex.Voltage
                    Result = Defined.Method.AdjustMinMax(Index, 0, Defined.ScopeType.MagnitudeVolage.Length - 1, False)
            End Select
            ' For None or any type without a case, Result stays 0.
            Return Result
        End Function

        Private Function GetDivUnitValue() As Double
            Dim Result As Double = 1.0
            ' This uses _MagIndex as stored, so it relies on that index having been bounded
            ' against the table of the current scope type when MagnitudeIndex was last set.
            Select Case _ScopeTypeIndex
                Case Defined.ScopeTypeIndex.PositionRadial, Defined.ScopeTypeIndex.PositionAxial
                    Result = Defined.ScopeType.MagnitudePosition(_MagIndex)
                Case Defined.ScopeTypeIndex.Current
                    Result = Defined.ScopeType.MagnitudeCurrent(_MagIndex)
                Case Defined.ScopeTypeIndex.Angle
                    Result = Defined.ScopeType.MagnitudeAngle(_MagIndex)
                Case Defined.ScopeTypeIndex.Speed
                    Result = Defined.ScopeType.MagnitudeSpeed(_MagIndex)
                Case Defined.ScopeTypeIndex.Voltage
                    Result = Defined.ScopeType.MagnitudeVolage(_MagIndex)
            End Select
            ' For None or any unmatched type the value is 1.0.
            Return Result
        End Function

        Private Function GetDivUnitStrings(Optional ByVal WithDiv As Boolean = False) As String
            Dim Result As String = String.Empty
            Dim UnitString As String = String.Empty

            ' The unit suffix comes from one of two tables chosen by WithDiv, both indexed by the
            ' integer scope type.
            If WithDiv Then
                UnitString = Defined.ScopeType.UnitWithDivStrings(CInt(_ScopeTypeIndex))
            Else
                UnitString = Defined.ScopeType.UnitStrings(CInt(_ScopeTypeIndex))
            End If

            Select Case _ScopeTypeIndex
                Case Defined.ScopeTypeIndex.PositionRadial, Defined.ScopeTypeIndex.PositionAxial
                    ' Position, angle, speed and voltage magnitudes use format F0 (no decimals),
                    ' while current uses F1; a current magnitude of 2.5 prints as "2.5" and a
                    ' position magnitude of 50 prints as "50".
                    Result = Defined.ScopeType.MagnitudePosition(_MagIndex).ToString("F0")
                Case Defined.ScopeTypeIndex.Current
                    Result = Defined.ScopeType.MagnitudeCurrent(_MagIndex).ToString("F1")
                Case Defined.ScopeTypeIndex.Angle
                    Result = Defined.ScopeType.MagnitudeAngle(_MagIndex).ToString("F0")
                Case Defined.ScopeTypeIndex.Speed
                    Result = Defined.ScopeType.MagnitudeSpeed(_MagIndex).ToString("F0")
                Case Defined.ScopeTypeIndex.Voltage
                    Result = Defined.ScopeType.MagnitudeVolage(_MagIndex).ToString("F0")
            End Select
            ' The number and the unit are joined with no space; for the None type the number stays
            ' empty and only the unit text is returned.
            Return String.Format("{0}{1}", Result, UnitString)
        End Function

        Private Sub SetScopeChannelInfo(ByVal Index As Protocol.AmbHandle.ChannelAddressIndex)

            ' The raw channel is stored before the switch, so ChannelIndex returns the value
            ' passed even when it falls into Case Else.
            _ChIndex = Index

            Select Case Index
                Case Protocol.AmbHandle.ChannelAddressIndex.None
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.None
                    _Fsv = _FsvDef(0)
                    _Visible = False
                ' The four radial position channels share the radial type and the full-scale value
                ' in slot 1.
                Case Protocol.AmbHandle.ChannelAddressIndex.PositionXh, Protocol.AmbHandle.ChannelAddressIndex.PositionYh, _
                     Protocol.AmbHandle.ChannelAddressIndex.PositionXb, Protocol.AmbHandle.ChannelAddressIndex.PositionYb
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.PositionRadial
                    _Fsv = _FsvDef(1)
                    _Visible = True
                Case Protocol.AmbHandle.ChannelAddressIndex.PositionZ
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.PositionAxial
                    _Fsv = _FsvDef(2)
                    _Visible = True
                ' All ten current channels share the current type and slot 3, which holds the
                ' value already divided by 1000.
                Case Protocol.AmbHandle.ChannelAddressIndex.CurrntXhP, Protocol.AmbHandle.ChannelAddressIndex.CurrntXhM, Protocol.AmbHandle.ChannelAddressIndex.CurrntYhP, _
                     Protocol.AmbHandle.ChannelAddressIndex.CurrntYhM, Protocol.AmbHandle.ChannelAddressIndex.CurrntXbP, Protocol.AmbHandle.ChannelAddressIndex.CurrntXbM, _
                     Protocol.AmbHandle.ChannelAddressIndex.CurrntYbP, Protocol.AmbHandle.ChannelAddressIndex.CurrntYbM, Protocol.AmbHandle.ChannelAddressIndex.CurrntZP, _
                     Protocol.AmbHandle.ChannelAddressIndex.CurrntZM
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.Current
                    _Fsv = _FsvDef(3)
                    _Visible = True
                Case Protocol.AmbHandle.ChannelAddressIndex.Angle
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.Angle
                    _Fsv = _FsvDef(4)
                    _Visible = True
                Case Protocol.AmbHandle.ChannelAddressIndex.Speed
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.Speed
                    _Fsv = _FsvDef(5)
                    _Visible = True
                Case Protocol.AmbHandle.ChannelAddressIndex.Voltage
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.Voltage
                    _Fsv = _FsvDef(6)
                    _Visible = True
                ' The universal position channels are treated like the radial position channels,
                ' with slot 1 as their full scale.
                Case Protocol.AmbHandle.ChannelAddressIndex.ChAUniversalPosition, Protocol.AmbHandle.ChannelAddressIndex.ChBUniversalPosition
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.PositionRadial
                    _Fsv = _FsvDef(1)
                    _Visible = True
                ' The universal current channels use the current type and slot 3, like the fixed
                ' current channels.
                Case Protocol.AmbHandle.ChannelAddressIndex.ChAUniversalCurrent, Protocol.AmbHandle.ChannelAddressIndex.ChBUniversalCurrent
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.Current
                    _Fsv = _FsvDef(3)
                    _Visible = True
                ' Any channel not listed is handled like None: no scope type, a full scale of 1.0
                ' and the channel hidden.
                Case Else
                    _ScopeTypeIndex = Defined.ScopeTypeIndex.None
                    _Fsv = _FsvDef(0)
                    _Visible = False
            End Select

        End Sub

    End Class

End Namespace
'//////////////////////////////////////////////////////////////////////////////////////////////////////////
'//// End of Class
'//////////////////////////////////////////////////////////////////////////////////////////////////////////
