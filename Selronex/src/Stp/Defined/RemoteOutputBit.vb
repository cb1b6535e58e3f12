' Maps D-SUB remote output signals to bit numbers 7 to 15. Bit 13 has no member and bits below 7
' are not named, so each value is fixed explicitly. As a bit number, Normal = 11 corresponds to
' the mask value 2048 (1 shifted left by 11).
Option Explicit On 

Namespace Stp.Defined


    '/****************************************************************************/
    '/*  D-SUB出力信号の接続プロトコルリストを定義                               */
    '/****************************************************************************/
    Public Enum RemoteOutputBit                     ' D-SUB出力信号ビット番号
         FailureB = 7                               ' Bモータ故障
         FailureA = 8                               ' Aモータ故障
         Brake = 9                                  ' 始動ブレーキ中
         IoEnable = 10                              ' 駆動許可中
         Normal = 11                                ' 正常運転中
         Accel = 12                                 ' 加速運転中 
         [Option] = 14                              ' オプション
         Warning = 15                               ' 旧式真空計故障(未使用)
    End Enum


End Namespace
