' Holds one 12-character status block of three 16-bit fields: averaged value, last value and
' status bits. Set parses the block from a hex string, and CombinedData re-encodes the three
' fields from the items. The Boolean properties test Status against masks taken from
' Defined.EtmsInDevStatus.
Imports System.Text
Imports Selronex.Stp.Item
Imports Selronex.Stp.Defined

Namespace Protocol.N6

#Region " Sub item 1 "

Public Class EtmsInDevStatusItem

#Region " Const "
    ''' <summary>
    ''' Three fields of 4 characters each, 12 in total; Set rejects anything shorter.
    ''' </summary>
    Private Const _LEN_DATA As Integer = (4 + 4 + 4)
#End Region ' Const

#Region " Var "

    Private _SetData As String

    Private _Avg As Int16Item           ' 0-2 byte
    Private _Last As Int16Item          ' 2-4 byte
    Private _St As Int16Item            ' 4-6 byte
#End Region ' Var

#Region " Constructor "

    Public Sub New()
        Me.Initialize()
    End Sub

#End Region ' Constructor

#Region " Property "

#Region " Shared Property "

    Public Shared ReadOnly Property Length() As Integer
        Get
            Return _LEN_DATA
        End Get
    End Property

#End Region ' Shared Property

#Region " Instance Property "

    Public ReadOnly Property CombinedData() As String
        Get
            Dim sb As New StringBuilder

            sb.Append(Me._Avg.Hex)
            sb.Append(Me._Last.Hex)
            sb.Append(Me._St.Hex)

            Return sb.ToString
        End Get
    End Property

    Public ReadOnly Property SetData() As String
        Get
            Return Me._SetData
        End Get
    End Property

#End Region ' Instance Property

#End Region ' Property

#Region " Read Item Property "

    Public ReadOnly Property AveragedValue() As Int16Item
        Get
            Return Me._Avg
        End Get
    End Property

    Public ReadOnly Property LastValue() As Int16Item
        Get
            Return Me._Last
        End Get
    End Property

    Public ReadOnly Property Status() As Int16Item
        Get
            Return Me._St
        End Get
    End Property

    ' 自己温度内でモータ温度が管理目標値域内にある
    Public ReadOnly Property AtTempState() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsInDevStatus.AtTemp)

            ' True when any bit of the flag is set in Status.
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    ' 制御不能状態（他のハードウェア異状） 
    Public ReadOnly Property UnavailableStateHardware() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsInDevStatus.UnavailableStateHardware)

            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    '制御不能状態（未設定） 
    Public ReadOnly Property UnavailableStateConfig() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsInDevStatus.UnavailableStateConfig)

            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property UnavailableState() As Boolean
        Get
            Dim flagHc As Integer = Convert.ToInt32(Defined.EtmsInDevStatus.UnavailableStateHardware)
            Dim flagCf As Integer = Convert.ToInt32(Defined.EtmsInDevStatus.UnavailableStateConfig)
            ' The sum of the two flags acts as a combined mask when they are separate bits, so the
            ' property is True if either condition is set.
            Dim total As Integer = flagHc + flagCf

            Return ((Me._St.Int32 And total) > 0)
        End Get
    End Property

#End Region 'Read Item Property

#Region " Initialize "

    Public Sub Initialize()
        'SBNV #8239

        'Byte 0-1: Averaged value(SBNV)
        'Byte 2-3: Last value(SBNV)
        'Byte 4-5: Status(SBNV)

        Me._Avg = New Int16Item(10.0, CalcIndex.Divide)
        ' The averaged and last values are built with 10.0 and CalcIndex.Divide, while status uses
        ' 1.0 and None, so only the two measurements are scaled.
        Me._Last = New Int16Item(10.0, CalcIndex.Divide)
        Me._St = New Int16Item(1.0, CalcIndex.None)

        Me._SetData = String.Empty

    End Sub

#End Region ' Initialize

#Region " Set Parameter "

    ' Format 1
    '   Interprocessor Communication Corrosion Cmd 30078, Subframe number 03
    '
    ' Format 2
    '   Set data from Communication Common Command 30081.

    Public Function [Set](ByVal Value As String) As Boolean

        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        ' Shorter input returns False and keeps the previous values; longer input is accepted.
        If Value.Length < _LEN_DATA Then
            Return False
        End If

        Dim range As Integer = 0

        ' Keeps the whole input, extras included, so SetData can differ from CombinedData, which
        ' covers only the three parsed fields.
        Me._SetData = Value.Substring(range)

        ' Fields are read at offsets 0, Int16Item.Length and twice that, in the order averaged,
        ' last, status.
        Me._Avg.Set(Value.Substring(range, Int16Item.Length), True)
        range += Int16Item.Length

        Me._Last.Set(Value.Substring(range, Int16Item.Length), True)
        range += Int16Item.Length

        Me._St.Set(Value.Substring(range, Int16Item.Length), True)
        range += Int16Item.Length

        Return True

    End Function

#End Region ' Set Parameter

End Class

#End Region ' Sub item 1

End Namespace ' Selronex.Stp.Protocol.N6
