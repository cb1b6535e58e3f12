' Holds a 4-character output-device status block of two 8-bit fields: status bits and remaining
' period. Set parses the block, and CombinedData re-encodes it from the two items. Each Boolean
' property masks Status with one or more values from Defined.EtmsOutDevStatus.
' IsRemainPeriodInfinity compares the remaining period against 255.
Imports System.Text
Imports Selronex.Stp.Item
Imports Selronex.Stp.Defined

Namespace Protocol.N6

#Region " Sub item 3 "

Public Class EtmsOutDevStatusItem

#Region " Const "
    ''' <summary>
    ''' Two 8-bit fields at two characters each, 4 in total; Set rejects anything shorter.
    ''' </summary>
    Private Const _LEN_DATA As Integer = (1 + 1 + 1 + 1)
#End Region ' Const

#Region " Var "

    Private _SetData As String
    Private _St As Int08Item            ' Byte 0 Status
    Private _Remain As Int08Item        ' Byte 1 Remain period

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

            sb.Append(Me._St.Hex)
            sb.Append(Me._Remain.Hex)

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

    Public ReadOnly Property Status() As Int08Item
        Get
            Return Me._St
        End Get
    End Property

    Public ReadOnly Property RemainPeriod() As Int08Item
        Get
            Return Me._Remain
        End Get
    End Property

    Public ReadOnly Property OutputCommandState() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.OutputCommand)
            ' True when the output command bit is set in Status; the forced-state properties below
            ' test their own bits the same way.
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property ForcedStateMotorTemp() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateMotorTemp)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property ForcedStateOverheat() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateOverheat)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property ForcedStateInhibit() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateInhibit)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property ForcedStateManual() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateManual)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    Public ReadOnly Property ForcedState() As Boolean
        Get
            ' Patch 20130813
            Dim flagC As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.OutputCommand)

            Dim flagT As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateMotorTemp)
            Dim flagO As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateOverheat)
            Dim flagI As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateInhibit)
            Dim flagM As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.ForcedStateManual)

            ' The mask includes the output command bit as well as the four forced-state bits. When
            ' these are distinct bits, ForcedState is True if any of the five is set, e.g. with
            ' only OutputCommand set it is still True.
            Dim total As Integer = flagC + flagT + flagO + flagI + flagM

            Return ((Me._St.Int32 And total) > 0)
        End Get
    End Property

    ' 制御不能状態（インデバイス異状） 
    Public ReadOnly Property UnavailableStateInDev() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.UnavailableStateInDev)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    ' 制御不能状態（未設定） 
    Public ReadOnly Property UnavailableStateConfig() As Boolean
        Get
            Dim flag As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.UnavailableStateConfig)
            Return ((Me._St.Int32 And flag) > 0)
        End Get
    End Property

    ' 制御不能状態
    Public ReadOnly Property UnavailableState() As Boolean
        Get
            Dim flagHc As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.UnavailableStateInDev)
            Dim flagCf As Integer = Convert.ToInt32(Defined.EtmsOutDevStatus.UnavailableStateConfig)
            ' Sum of the two unavailable flags used as one mask; True when either bit is set.
            Dim total As Integer = flagHc + flagCf

            Return ((Me._St.Int32 And total) > 0)
        End Get
    End Property

    Public ReadOnly Property IsRemainPeriodInfinity() As Boolean
        Get

            ' 255(FF): Infinity
            '   The time-out will reset if another Interprocessor Communication Corrosion Output or Inhibit Cmd
            '   30078 is received.  And the Dev Status. will be changed when the time-out is expired.
            '
            Return Me._Remain.Int32 = 255

        End Get
    End Property

#End Region ' Read Item Property

#Region " Initialize "

    Public Sub Initialize()

        'Byte 0 Status(BNV)
        'Byte 1 Remain period(BNV)

        Me._St = New Int08Item(1.0, CalcIndex.None)
        ' Both fields are built with 1.0 and CalcIndex.None, so neither is scaled.
        Me._Remain = New Int08Item(1.0, CalcIndex.None)

        Me._SetData = String.Empty

    End Sub

#End Region ' Initialize

#Region " Set Parameter "

    ' Format 1
    '   Interprocessor Communication Corrosion Cmd 30078, Subframe number 04
    '
    ' Format 2
    '   Set data from Communication Common Command 30081.

    Public Function [Set](ByVal Value As String) As Boolean

        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        ' Fewer than 4 characters returns False and leaves previous values untouched.
        If Value.Length < _LEN_DATA Then
            Return False
        End If

        Dim range As Integer = 0

        ' Keeps the whole input, so SetData may hold more than the two fields that CombinedData
        ' rebuilds.
        Me._SetData = Value.Substring(range)

        ' Status is read at offset 0 and the remaining period at Int08Item.Length.
        Me._St.Set(Value.Substring(range, Int08Item.Length), True)
        range += Int08Item.Length

        Me._Remain.Set(Value.Substring(range, Int08Item.Length), True)
        range += Int08Item.Length

        Return True

    End Function

#End Region ' Set Parameter 

End Class

#End Region ' Sub item 3

End Namespace ' Selronex.Stp.Protocol.N6
