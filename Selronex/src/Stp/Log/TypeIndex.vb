' Enumerates the four logging command kinds, numbered 0 to 3 by auto-increment from
' MeasurementUser. Inserting a member in the middle renumbers every member after it.
Option Explicit On 

Namespace Stp.Log

    '/****************************************************************************/
    '/*   ロギングコマンドの種類を定義                                           */
    '/****************************************************************************/
    Public Enum TypeIndex               ' Measurement command 
        MeasurementUser = 0             ' Measurement Userロギング
        MeasurementServ                 ' Measurement Servロギング
        AmbControl                      ' AMB_Controlロギング
        MotorDriver                     ' Motor Driverロギング

    End Enum


End Namespace
