' Numbers the three option inputs 0 to 2 as bit positions, and the explicit values keep each
' member tied to its input even if members are reordered.
Option Explicit On 

Namespace Stp.Defined


    '/****************************************************************************/
    '/*  OPTION入力リストを定義                                                  */
    '/****************************************************************************/
    Public Enum OptionInputBit                  ' OPTION入力番号
         Opt0 = 0                               ' オプション入力0
         Opt1 = 1                               ' オプション入力1
         Opt2 = 2                               ' オプション入力2

    End Enum


End Namespace
