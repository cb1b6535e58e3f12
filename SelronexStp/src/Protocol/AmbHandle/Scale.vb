' Holds the device's full-scale and sample-period values, read through the 0x23 handle, together
' with built-in defaults that other handles fall back on. Those values are exposed straight from
' the read buffer. SetDafault seeds them after each Clear so they hold usable numbers before any
' read, and a response replaces them. SetReadValues only copies the two status words. Current's
' SetFsv methods use the shared Default properties when passed zero.
Namespace Protocol.AmbHandle
''' <summary>Scale読込みハンドル</summary>
Public Class Scale
    Inherits Base

    ''' <summary>Status 数</summary>
    Private Const _NUM_ST As Integer = 2
    ' Default値
    ''' <summary>Default FsvPositionRadial</summary>
    Private Const _DEF_FSV_POS_RA As Int16 = 1000
    ''' <summary>Default FsvPositionAxial</summary>
    Private Const _DEF_FSV_POS_AX As Int16 = 1000
    ''' <summary>Default FsvCurrent</summary>
    Private Const _DEF_FSV_CRNT As Int16 = 3000
    ''' <summary>Default FsvSpeed</summary>
    Private Const _DEF_FSV_SPD As Int16 = 2047
    ''' <summary>Default SamplePeriod</summary>
    Private Const _DEF_PERIOD As Int16 = 4000
    ''' <summary>Default FsvVoltage</summary>
    Private Const _DEF_FSV_VOLT As Int16 = 32767
    ''' <summary>Default FsvAngle</summary>
    Private Const _DEF_FSV_ANGLE As Int16 = 1440
    ''' <summary>Period-Second Conversion Magnification</summary>
    Private Const _DIV_PERIOD_TO_SEC As Double = 100000000

    ' 項目
    ''' <summary>Status</summary>
    Private _St() As Item.Int16Item

    ''' <summary>Data Index</summary>
    Private Enum ItemIndex
        ' データ
        St0 = 0
        ''' <summary>
        ''' Data words run from 1 to 7 after St0; St1 is set to 17 explicitly, leaving words 8 to 16
        ''' unnamed here.
        ''' </summary>
        FsvPosRa
        FsvPosAx
        FsvCrnt
        FsvSpd
        Period
        FsvVolt
        FsvAngle
        St1 = 17
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(&H23))
        'Write handle
        InitializeWriteHandle(Convert.ToByte(&HA3))

        ' サイズ変更
        Array.Resize(_St, _NUM_ST)

        ' 初期化
        Clear()
        ' Defaults are written after Clear so they remain in the buffer until a read replaces
        ' them.
        SetDafault()
    End Sub

    ' ========================================================================
    ' Default値
    ' ========================================================================
    ''' <summary>Default FsvPositionRadial</summary>
    Public Shared ReadOnly Property DefaultFsvPositionRadial() As Int16
        Get
            Return _DEF_FSV_POS_RA
        End Get
    End Property

    ''' <summary>Default FsvPositionAxial</summary>
    Public Shared ReadOnly Property DefaultFsvPositionAxial() As Int16
        Get
            Return _DEF_FSV_POS_AX
        End Get
    End Property

    ''' <summary>Default FsvCurrent</summary>
    Public Shared ReadOnly Property DefaultFsvCurrent() As Int16
        Get
            ' Shared, so usable without an instance; Current reads DefaultFsvCurrent,
            ' DefaultFsvSpeed and DefaultFsvVoltage from here.
            Return _DEF_FSV_CRNT
        End Get
    End Property

    ''' <summary>Default FsvSpeed</summary>
    Public Shared ReadOnly Property DefaultFsvSpeed() As Int16
        Get
            Return _DEF_FSV_SPD
        End Get
    End Property

    ''' <summary>Default SamplePeriod</summary>
    Public Shared ReadOnly Property DefaultSamplePeriod() As Int16
        Get
            Return _DEF_PERIOD
        End Get
    End Property

    ''' <summary>Default FsvVoltage</summary>
    Public Shared ReadOnly Property DefaultFsvVoltage() As Int16
        Get
            Return _DEF_FSV_VOLT
        End Get
    End Property

    ''' <summary>Default FsvAngle</summary>
    Public Shared ReadOnly Property DefaultFsvAngle() As Int16
        Get
            Return _DEF_FSV_ANGLE
        End Get
    End Property

    ''' <summary>PERIOD秒変換 除数</summary>
    Public Shared ReadOnly Property DivisorPeriodToSec() As Double
        Get
            ' Dividing a sample-period word by this gives seconds. The default period 4000 gives
            ' 4000 / 100000000 = 0.00004 s.
            Return _DIV_PERIOD_TO_SEC
        End Get
    End Property

    ' ========================================================================
    ' 項目
    ' ========================================================================

    ''' <summary>
    ''' Status
    ''' </summary>
    Public ReadOnly Property Status() As Item.Int16Item()
        Get
            Return _St
        End Get
    End Property

    ''' <summary>
    ''' Fsv Position Radial
    ''' </summary>
    Public ReadOnly Property FsvPositionRadial() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.FsvPosRa)
        End Get
    End Property

    ''' <summary>
    ''' Fsv Position Axial
    ''' </summary>
    Public ReadOnly Property FsvPositionAxial() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.FsvPosAx)
        End Get
    End Property

    ''' <summary>
    ''' Fsv Current
    ''' </summary>
    Public ReadOnly Property FsvCurrent() As Item.Int16Item
        Get
            ' Returned directly from the read buffer, so it reports the default until a response
            ' overwrites it. It is not copied into Current, whose scaling only changes when its
            ' SetFsv methods are called.
            Return _WordData(1)(ItemIndex.FsvCrnt)
        End Get
    End Property

    ''' <summary>
    ''' Fsv Speed
    ''' </summary>
    Public ReadOnly Property FsvSpeed() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.FsvSpd)
        End Get
    End Property

    ''' <summary>
    ''' Sample Period
    ''' </summary>
    Public ReadOnly Property SamplePeriod() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.Period)
        End Get
    End Property

    ''' <summary>
    ''' Fsv Voltage
    ''' </summary>
    Public ReadOnly Property FsvVoltage() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.FsvVolt)
        End Get
    End Property

    ''' <summary>
    ''' Fsv Angle
    ''' </summary>
    Public ReadOnly Property FsvAngle() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.FsvAngle)
        End Get
    End Property

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Public Shadows Sub Initialize()
        ' Shadows, so this runs only through a Scale-typed reference. It resets the status items
        ' and restores every default, discarding values from earlier reads.
        MyBase.Initialize()

        Clear()
        SetDafault()
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    Private Sub Clear()
        Dim ui As Integer

        MyBase.Clear()

        ' 項目
        For ui = 0 To _St.Length - 1
            ' Fresh status items replace the old ones, so references taken from Status before a
            ' Clear no longer update.
            _St(ui) = New Item.Int16Item(1.0#, Item.CalcIndex.None)
        Next
    End Sub

    ''' <summary>
    ''' Defaultパラメータ設定
    ''' </summary>
    Private Sub SetDafault()
        ' データ
        _WordData(1)(ItemIndex.FsvPosRa).Set(_DEF_FSV_POS_RA)
        ' Each default goes into the same word a read fills, so FsvPositionAxial, FsvCurrent and
        ' the others return it until a response arrives.
        _WordData(1)(ItemIndex.FsvPosAx).Set(_DEF_FSV_POS_AX)
        _WordData(1)(ItemIndex.FsvCrnt).Set(_DEF_FSV_CRNT)
        _WordData(1)(ItemIndex.FsvSpd).Set(_DEF_FSV_SPD)
        _WordData(1)(ItemIndex.Period).Set(_DEF_PERIOD)
        _WordData(1)(ItemIndex.FsvVolt).Set(_DEF_FSV_VOLT)
        _WordData(1)(ItemIndex.FsvAngle).Set(_DEF_FSV_ANGLE)
    End Sub

    ' ========================================================================
    ' 値設定(Read完了時)
    ' ========================================================================
    ''' <summary>
    ''' 値設定(Read完了時)
    ''' </summary>
    ''' <remarks>Readパケット情報が入った状態で実行されます</remarks>
    Protected Overrides Sub SetReadValues()
        ' 項目
        _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
        ' Status(1) comes from word 17, past the unnamed words 8 to 16.
        _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
    End Sub

End Class
End Namespace
