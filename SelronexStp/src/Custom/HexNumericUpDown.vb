' A NumericUpDown that shows and accepts its value as hexadecimal text, zero-padded to a digit
' count between 1 and 16. It hooks into the base control's edit cycle by overriding
' ValidateEditText and UpdateEditText. Whenever the control would read or redraw its text,
' HexParseEditText reads the typed text as base 16 into Value, and UpdateEditText writes Value
' back in hex. The digit count lives in _Length and is set by the constructor or TextLength, both
' of which clamp it. Maximum is re-declared only to keep it out of designer serialization.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Custom

    Public Class HexNumericUpDown
        Inherits System.Windows.Forms.NumericUpDown

        ''' <summary>
        ''' Digit count used both for zero padding and for choosing the integer width in
        ''' UpdateEditText; always kept within 1 to 16.
        ''' </summary>
        Private _Length As Integer = 4

        '@STP-----------------------------------------------------------------------------------------------------------
        'コンストラクタを提供する

        '@StartHistory 2019.10.10 ---------------------------------------------------------------
        '新規作成

        '@params-------------------------------------------------------------------------------------------------------
        '   Length      コントロールの文字列長（デフォルトは4（0000））


        '@EndHistory---------------------------------------------------------------------------------------------------

        Public Sub New(Optional Length As Integer = 4)

            '文字列長の上限値[1～16]を設定する
            Select Case Length
                ' Out-of-range lengths are clamped, not rejected: 0 becomes 1 and 20 becomes 16.
                Case Is < 1
                    Length = 1

                Case Is > 16
                    Length = 16
            End Select

            _Length = Length

        End Sub
        '***************************************************************************************************

        '@STP-----------------------------------------------------------------------------------------------------------
        '　十六進数に対する上限値を隠蔽する

        '@StartHistory 2019.10.11 ---------------------------------------------------------------
        '   新規作成

        '@detail-------------------------------------------------------------------------------------------------------
        '   デザイナでのシリアル化の対象外とするための隠蔽用プロパティである

        '@EndHistory---------------------------------------------------------------------------------------------------
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Shadows Property Maximum As Decimal
            Get
                ' Reads and writes the base Maximum unchanged. Because of the Hidden attribute,
                ' the designer writes no Maximum into generated code, so any other limit has to be
                ' set in code.
                Return MyBase.Maximum
            End Get
            Set(value As Decimal)
                MyBase.Maximum = value
            End Set
        End Property

        '***************************************************************************************************

        '@STP-----------------------------------------------------------------------------------------------------------
        '　十六進数文字列長さを取得/設定する関数

        '@StartHistory 2019.10.11 ---------------------------------------------------------------
        '　新規作成

        '@EndHistory---------------------------------------------------------------------------------------------------
        Public Property TextLength() As Integer
            Get
                Return _Length

            End Get
            Set(value As Integer)
                ' Same 1 to 16 clamp as the constructor; the new length shows at once because the
                ' text is redrawn right after it is stored.
                Select Case value
                    Case Is < 1
                        value = 1

                    Case Is > 16
                        value = 16
                End Select

                _Length = value

                ' テキストを再表示する
                Me.UpdateEditText()
            End Set
        End Property
        '***************************************************************************************************

        ''' <summary>
        '''     入力されたテキストを十六進数として解析し、再表示します。
        ''' </summary>
        Protected Overrides Sub ValidateEditText()

            ' コントロールに入力された値を取得する
            Me.HexParseEditText()

            ' テキストを再表示する
            Me.UpdateEditText()
        End Sub

        '@STP-----------------------------------------------------------------------------------------------------------
        '　値を文字列に変換する関数

        '@StartHistory 2019.11.06 ---------------------------------------------------------------
        '　新規作成
        '---------------------------------------------------------------------------------------------------------------

        '#StartCode# ############################################################################################
        Protected Overrides Sub UpdateEditText()
            ' ユーザーが値を変更した場合、それをまず解析する
            If Me.UserEdit Then
                ' Typed text is committed to Value first, so the redraw below shows the parsed
                ' value rather than stale text.
                Me.HexParseEditText()
            End If

            ' コントロールの文字列が空でない場合、十六進数で表示する
            If Not String.IsNullOrEmpty(Me.Text) Then

                ' この関数はキーの上下でなく、コントロールの移動ボタンでコールされる可能性がある
                Me.ChangingText = True
                ' Setting ChangingText above marks the coming Text assignment as made by code, so
                ' the base control does not count it as a new user edit.
                Dim val As Decimal = Me.Value
                ' The digit count chooses the signed width used for display: Int64 above 8 digits,
                ' Int32 for 5 to 8, and Int16 up to 4. Values above that width's signed maximum
                ' are formatted through UInt64 instead. A negative value appears in two's
                ' complement of the chosen width, so -1 with 4 digits shows "FFFF".
                Select Case _Length
                    Case Is > 8
                        If val > Convert.ToDecimal(Long.MaxValue) Then
                            Me.Text = Convert.ToUInt64(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        Else
                            Me.Text = Convert.ToInt64(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        End If
                        Exit Select

                    Case Is > 4
                        If val > Convert.ToDecimal(Int32.MaxValue) Then
                            Me.Text = Convert.ToUInt64(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        Else
                            Me.Text = Convert.ToInt32(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        End If
                        Exit Select
                    Case Else
                        If val > Convert.ToDecimal(Short.MaxValue) Then
                            ' PadLeft only adds leading zeros and never cuts, so a value wider
                            ' than _Length shows all its digits; for example, 70000 with 4 digits
                            ' shows "11170".
                            Me.Text = Convert.ToUInt64(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        Else
                            ' For example, 255 with 4 digits formats as "FF" and is padded to
                            ' "00FF".
                            Me.Text = Convert.ToInt16(Me.Value).ToString("X").PadLeft(_Length, "0"c)
                        End If
                        Exit Select
                End Select
            End If

        End Sub
        '############################################################################################ #EndCode#
        '***************************************************************************************************


        'NOTE: ユーザーがコントロールに十六進数で入力する
        ' コントロールからそれを解析して、有効な値として16進数がキャプチャされない通常の関数は
        ' 16進数を表示するときの動作と矛盾してしまう
        Private Sub HexParseEditText()


            ' Any failure is caught. Invalid hex raises FormatException, and a value outside
            ' Minimum to Maximum makes the Value setter throw. In both cases Value keeps its
            ' previous value, and the redraw that follows replaces the typed text with it.
            Try
                ' Convert.ToInt64 with base 16 reads up to 16 digits; 16 digits with the top bit
                ' set produce a negative number, so "FFFFFFFFFFFFFFFF" gives -1. Empty text is
                ' skipped, leaving Value as it was.
                If Not String.IsNullOrEmpty(Me.Text) Then
                    ' 16進数に対してテキストをパースする
                    Me.Value = Convert.ToDecimal(Convert.ToInt64(Me.Text, 16))
                End If
            Catch e As Exception
                ' テキストのパース中に失敗した場合に矛盾を避けるため、
                ' 例外をキャッチする
            Finally
                ' ユーザーがテキストの編集を終了したことをマークする
                Me.UserEdit = False
            End Try
        End Sub
        '***************************************************************************************************

    End Class

End Namespace
