' Supplies fixed display names and default unit strings for each group of logged values, and holds
' the per-record settings objects used when collecting records. Item exposes each group as a pair
' of shared read-only properties, a name array and a unit array, that line up by index, so element
' i of a unit array labels element i of the matching name array. Every getter builds a new array
' on each call, so a caller may edit or replace entries, for example to set its own units, without
' changing what the next caller receives. Collection creates its four settings objects when it is
' constructed: two Measurement instances that differ only by the True or False passed to their
' constructor, plus one AmbControl and one MotorDriver, all reachable only within the assembly.
Option Strict On
Option Explicit On

Namespace Stp.Log

''' --------------------------------------------------------------------------------
''' <summary>
''' ログ項目の名称と単位のリストを保持します。
''' </summary>
''' --------------------------------------------------------------------------------
Public Class Item

    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' データ更新の回数を示す項目の名称と単位を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property UpdatedCountName() As String
        Get
            ' Single-value counterpart to the array groups below: one name for the update counter,
            ' paired with UpdatedCountUnit.
            Return "Updated Count"
        End Get
    End Property
    ''' <summary>
    ''' Has no summary of its own; it is the unit half of the pair whose summary sits above
    ''' UpdatedCountName.
    ''' </summary>
    Public Shared ReadOnly Property UpdatedCountUnit() As String
        Get
            ' The unit is enclosed in square brackets, the same form most non-empty entries of the
            ' unit arrays below use.
            Return "[times]"
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' ポンプ状態項目の名称のリストを取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property PumpStName() As String()
        Get
            ' Five names; PumpStUnit returns five matching entries, so a loop over this array can
            ' read the unit array at the same position.
            Return New String() { _
                "Operation Mode", _
                "Warning Num", _
                "Warning Code", _
                "Failure Num", _
                "Failure Code"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' ポンプ状態項目の単位の初期値を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property PumpStUnit() As String()
        Get
            ' One empty string fills every slot, so no pump state item has a unit. The array must
            ' still hold five entries to keep the index pairing with PumpStName.
            Dim s As String = String.Empty
            Return New String() { _
                s, _
                s, _
                s, _
                s, _
                s}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' リミットテストに関する項目の名称のリストを取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property LimitedName() As String()
        Get
            ' Thirty names in fixed order: five positions, three vibrations, ten AMB Current
            ' entries, motor current, DC-Link voltage, output power, three temperatures, four
            ' running times and two speeds. Several of these names also appear in SpvName, AmbName
            ' or MtrName, so a name alone does not tell which group a value came from.
            Return New String() { _
                "Position Xh", _
                "Position Yh", _
                "Position Xb", _
                "Position Yb", _
                "Position Z", _
                "Vibration H", _
                "Vibration B", _
                "Vibration Z", _
                "AMB Current +Xh", _
                "AMB Current -Xh", _
                "AMB Current +Yh", _
                "AMB Current -Yh", _
                "AMB Current +Xb", _
                "AMB Current -Xb", _
                "AMB Current +Yb", _
                "AMB Current -Yb", _
                "AMB Current +Z", _
                "AMB Current -Z", _
                "Motor Current", _
                "DC-Link Voltage", _
                "Output Power", _
                "Motor Temperature", _
                "Ctrl Temperature", _
                "Base Temperature", _
                "Pump Running (hour)", _
                "Ctrl Running (hour)", _
                "Pump Running (min)", _
                "Ctrl Running (min)", _
                "Speed (Hz)", _
                "Speed (rpm)"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' リミットテストに関する項目の単位の初期値を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property LimitedUnit() As String()
        Get
            ' Units for LimitedName by position: indices 0 to 4 take the 0-p unit, 5 to 7 the p-p
            ' unit, and 8 to 17 amperes. These are followed by A rms, V, W, three deg.C, two hour
            ' and two min entries, then Hz and rpm, thirty in all. Adding or removing a name
            ' without the same change here shifts every later unit onto the wrong item.
            Return New String() { _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m p-p]", _
                "[micro m p-p]", _
                "[micro m p-p]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A rms]", _
                "[V]", _
                "[W]", _
                "[deg.C]", _
                "[deg.C]", _
                "[deg.C]", _
                "[hour]", _
                "[hour]", _
                "[min]", _
                "[min]", _
                "[Hz]", _
                "[rpm]"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' ハウスキーピング項目の名称のリストを取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property SpvName() As String()
        Get
            ' Forty-seven names. The Hex and Bin suffixes are only part of the names; nothing here
            ' converts values to those bases. Entries that begin with an asterisk still occupy a
            ' slot, and removing one would shift every later index in both this array and SpvUnit.
            Return New String() { _
                "Pump Running (hour)", _
                "Ctrl Running (hour)", _
                "Pump Running (min)", _
                "Ctrl Running (min)", _
                "H/W Dsw Input (Hex)", _
                "LED Output (Hex)", _
                "I/O Remote Input (Hex)", _
                "I/O Remote Output (Hex)", _
                "Option Input (Hex)", _
                "Op. Port", _
                "Current Speed Setting", _
                "Current Speed (Hz)", _
                "Current Speed (rpm)", _
                "Actived Setting (Hex)", _
                "Actived Setting (Bin)", _
                "Actived Function (Hex)", _
                "Actived Function (Bin)", _
                "Damage T/D", _
                "Damage Air", _
                "Serial Timeout", _
                "*Reserved 03", _
                "*Reserved 04", _
                "*Reserved 05", _
                "*Reserved 06", _
                "*Reserved 07", _
                "*Reserved 08", _
                "*Reserved 09", _
                "*Reserved 10", _
                "LED Out: Power", _
                "LED Out: Failure", _
                "LED Out: Rotation", _
                "I/O In: Start", _
                "I/O In: Reset", _
                "I/O In: 2nd Speed", _
                "I/O In: Option", _
                "I/O In: 5V Power", _
                "I/O Out: Accel", _
                "I/O Out: Normal", _
                "I/O Out: Brake", _
                "I/O Out: I/O Enable", _
                "I/O Out: Option", _
                "I/O Out: Warning", _
                "I/O Out: Failure A", _
                "I/O Out: Failure B", _
                "Option In: Opt0", _
                "Option In: Opt1", _
                "Option In: Opt2"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' ハウスキーピング項目の単位の初期値を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property SpvUnit() As String()
        Get
            ' Every item without a unit shares this single empty string; only the array positions
            ' matter for the pairing with SpvName.
            Dim s As String = String.Empty
            ' Traced against SpvName: indices 0 to 3 take hour and min units and 4 to 9 are empty.
            ' Index 10, Current Speed Setting, and index 11 take [Hz], and 12 takes [rpm]. Indices
            ' 13 to 16 are empty, 17 and 18 take [point], and 19, Serial Timeout, takes [min].
            ' Indices 20 to 30, the eight reserved slots and three LED Out entries, are empty.
            ' Indices 31 to 46 carry the ON/OFF flag text for the sixteen I/O In, I/O Out and
            ' Option In entries.
            Return New String() { _
                "[hour]", _
                "[hour]", _
                "[min]", _
                "[min]", _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                "[Hz]", _
                "[Hz]", _
                "[rpm]", _
                s, _
                s, _
                s, _
                s, _
                "[point]", _
                "[point]", _
                "[min]", _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)", _
                "(1:ON/0:OFF)"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' AMB Controlの項目の名称のリストを取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property AmbName() As String()
        Get
            ' Forty-five names in blocks: four status words in hex, then the same four in binary,
            ' five positions, five peaks, and six VibComp components alternating R and Q per axis.
            ' These are followed by three vibrations, three angles, ten AMB currents, speed in Hz
            ' and rpm, link voltage and two reserved slots.
            Return New String() { _
                "AMB Status 0 (Hex)", _
                "AMB Status 1 (Hex)", _
                "AMB Status 2 (Hex)", _
                "AMB Status 3 (Hex)", _
                "AMB Status 0 (Bin)", _
                "AMB Status 1 (Bin)", _
                "AMB Status 2 (Bin)", _
                "AMB Status 3 (Bin)", _
                "Position Xh", _
                "Position Yh", _
                "Position Xb", _
                "Position Yb", _
                "Position Z", _
                "Peak Xh", _
                "Peak Yh", _
                "Peak Xb", _
                "Peak Yb", _
                "Peak Z", _
                "VibCompR H", _
                "VibCompQ H", _
                "VibCompR B", _
                "VibCompQ B", _
                "VibCompR Z", _
                "VibCompQ Z", _
                "Vibration H", _
                "Vibration B", _
                "Vibration Z", _
                "Angle H", _
                "Angle B", _
                "Angle Z", _
                "AMB Current +Xh", _
                "AMB Current -Xh", _
                "AMB Current +Yh", _
                "AMB Current -Yh", _
                "AMB Current +Xb", _
                "AMB Current -Xb", _
                "AMB Current +Yb", _
                "AMB Current -Yb", _
                "AMB Current +Z", _
                "AMB Current -Z", _
                "AMB Speed (Hz)", _
                "AMB Speed (rpm)", _
                "AMB Link Voltage", _
                "*AMB Reserved 0", _
                "*AMB Reserved 1"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' AMB Controlの項目の単位の初期値を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property AmbUnit() As String()
        Get
            ' Shared empty unit for the status words and reserved slots, which carry no unit.
            Dim s As String = String.Empty
            ' Index trace against AmbName: 0 to 7 are empty for the eight status entries, and 8 to
            ' 23 take micro m 0-p, covering the position, peak and VibComp entries alike. Then 24
            ' to 26 take p-p for vibration, 27 to 29 degrees for angle, and 30 to 39 amperes.
            ' Index 40 is Hz, 41 rpm and 42 V, while 43 and 44 are empty. That gives forty-five in
            ' total, matching AmbName.
            Return New String() { _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m 0-p]", _
                "[micro m p-p]", _
                "[micro m p-p]", _
                "[micro m p-p]", _
                "[deg.]", _
                "[deg.]", _
                "[deg.]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[A]", _
                "[Hz]", _
                "[rpm]", _
                "[V]", _
                s, _
                s}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Motor Driverの項目の名称のリストを取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property MtrName() As String()
        Get
            ' Forty-three names: eight status words in hex, the same eight in binary, MD_ST,
            ' Drv_Start, two speeds, link current, voltage and power, three phase currents, three
            ' temperatures, and Pump ID Resistor. Thirteen reserved slots numbered 11 to 23
            ' follow. Status words 4 to 7, in both hex and binary form, begin with an asterisk
            ' like the reserved slots.
            Return New String() { _
                "MD Status 0 (Hex)", _
                "MD Status 1 (Hex)", _
                "MD Status 2 (Hex)", _
                "MD Status 3 (Hex)", _
                "*MD Status 4 (Hex)", _
                "*MD Status 5 (Hex)", _
                "*MD Status 6 (Hex)", _
                "*MD Status 7 (Hex)", _
                "MD Status 0 (Bin)", _
                "MD Status 1 (Bin)", _
                "MD Status 2 (Bin)", _
                "MD Status 3 (Bin)", _
                "*MD Status 4 (Bin)", _
                "*MD Status 5 (Bin)", _
                "*MD Status 6 (Bin)", _
                "*MD Status 7 (Bin)", _
                "MD_ST", _
                "Drv_Start", _
                "MD Speed (Hz)", _
                "MD Speed (rpm)", _
                "Link Current", _
                "Link Voltage", _
                "Link Power", _
                "Phase Current U", _
                "Phase Current V", _
                "Phase Current W", _
                "Motor Temperature", _
                "Ctrl Temperature", _
                "Base Temperature", _
                "Pump ID Resistor", _
                "*MD Reserved 11", _
                "*MD Reserved 12", _
                "*MD Reserved 13", _
                "*MD Reserved 14", _
                "*MD Reserved 15", _
                "*MD Reserved 16", _
                "*MD Reserved 17", _
                "*MD Reserved 18", _
                "*MD Reserved 19", _
                "*MD Reserved 20", _
                "*MD Reserved 21", _
                "*MD Reserved 22", _
                "*MD Reserved 23"}
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Motor Driverの項目の単位の初期値を取得します。
    ''' </summary>
    ''-------------------------------------------------------------------------------
    Public Shared ReadOnly Property MtrUnit() As String()
        Get
            ' Shared empty unit used for every Motor Driver item that has no unit.
            Dim s As String = String.Empty
            ' Trace against MtrName: indices 0 to 16 are empty, covering all sixteen status
            ' entries and MD_ST. Index 17, Drv_Start, carries the ON/OFF flag text. Then come 18
            ' Hz, 19 rpm, 20 A rms, 21 V and 22 W, with 23 to 25 in A 0-p for the three phase
            ' currents and 26 to 28 in deg.C. Indices 29 to 42 are empty for Pump ID Resistor and
            ' the thirteen reserved slots.
            Return New String() { _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                "(1:ON/0:OFF)", _
                "[Hz]", _
                "[rpm]", _
                "[A rms]", _
                "[V]", _
                "[W]", _
                "[A 0-p]", _
                "[A 0-p]", _
                "[A 0-p]", _
                "[deg.C]", _
                "[deg.C]", _
                "[deg.C]", _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s, _
                s}
        End Get
    End Property
End Class

''' --------------------------------------------------------------------------------
''' <summary>
''' 収集する記録の種類ごとの設定や測定データの保存場所を保持します。
''' </summary>
''' --------------------------------------------------------------------------------
Public Class Collection

    ''' <summary>ユーザー設定を保持します。</summary>
    Friend User As Measurement = New Measurement(True)
    ''' <summary>サービス設定を保持します。</summary>
    Friend Serv As Measurement = New Measurement(False)
    ''' <summary>AMB Controlの設定を保持します。</summary>
    Friend Amb As AmbControl = New AmbControl
    ''' <summary>Motor Driverの設定を保持します。</summary>
    Friend Mtr As MotorDriver = New MotorDriver

End Class

End Namespace
