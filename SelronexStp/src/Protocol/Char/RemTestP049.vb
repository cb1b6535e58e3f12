' Parses the device's reply to one remote-test command into two 16-bit items. The constructor
' fixes the command text, declares no read or write parameters and creates the items through
' Clear. SetReadReceived checks that the reply echoes the command prefix and carries at least 8
' payload characters, then fills P049Rem and P076Output in that order. Initialize resets both the
' base frame state and the items.
Imports Selronex.Stp.Item

Namespace Protocol.Char

#Region "Char"

    '----------------------------------------------------------------------------------------------------
    '　遠隔試験運転フレーム：開始点滅(04161)
    '----------------------------------------------------------------------------------------------------
    Public Class RemTestP049
        Inherits Base.Frame

        Private Const _LEN_READ As Integer = 8
        Private _P049Rem As Int16Item
        Private _P076Output As Int16Item

        Public Sub New()
            InitializeCommand(")")

            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)

            ' Clear must run here so both items exist before any property is read; without it
            ' P049Rem and P076Output would return Nothing.
            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property P049Rem As Int16Item
            Get
                Return _P049Rem
            End Get
        End Property

        Public ReadOnly Property P076Output As Int16Item
            Get
                Return _P076Output
            End Get
        End Property

        ''' <summary>
        ''' This is Shadows, not Overrides, so a caller holding a Base.Frame reference gets only the
        ''' base reset and the two items keep their old values.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        Private Sub Clear()
            _P049Rem = New Int16Item

            _P076Output = New Int16Item
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Index As Integer
            Dim Length As Integer

            If IsSetCommReceived = True Then
                ' The raw reply is stored before validation, so empty, NAK or short replies are
                ' still recorded.
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            Length = [WriteCommand].Length

            '変数初期化
            Index = Length

            If Value.Length < (Length + _LEN_READ) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            _CommData(0) = Value.Substring(Length)

            '---------- 01.遠隔出力 ----------
            _P049Rem.Set(Value.Substring(Index, Int16Item.Length))
            ' The second field starts one Int16Item.Length after the command echo.
            Index = Index + Int16Item.Length

            '---------- 02.出力反転 ----------
            _P076Output.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            Return True
        End Function

    End Class

#End Region

End Namespace
