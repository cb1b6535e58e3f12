' Names the three LED outputs by fixed indices 0 to 2, so each member can be used directly as an
' output number.
Option Explicit On 

Namespace Stp.Defined


    '/****************************************************************************/
    '/*  LED番号リストを定義                                                     */
    '/****************************************************************************/
    Public Enum LedOutputIndex
        Rotation    = 0     ' 回転LED出力用
        Failure     = 1     ' 異常LED出力用
        Power       = 2     ' 電源LED出力用

    End Enum


End Namespace
