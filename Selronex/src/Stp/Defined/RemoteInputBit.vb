' Maps D-SUB remote input signals to their bit numbers. The numbering has gaps (bits 1, 4 and 6
' have no member), so every value is set explicitly rather than left to auto-increment.
Option Explicit On 

Namespace Stp.Defined


    '/****************************************************************************/
    '/*  D-SUB入力信号の接続プロトコルリストを定義                               */
    '/****************************************************************************/
    Public Enum RemoteInputBit                  ' D-SUB入力信号ビット番号
         Power = 0                              ' 主電源
         Start = 2                              ' 駆動命令
         Reset = 3                              ' 非常停止
         [Option] = 5                           ' ｵﾌﾟｼｮﾝ(未使用)
         SecondSpeed = 7                        ' 2速スピードモード
    End Enum


End Namespace
