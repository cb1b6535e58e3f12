' Defines two EEPROM enums: AddressIndex picks the kind of address a request uses, and DataIndex
' labels the kind of data. Only the first member of each is set to 0 and the rest follow by
' auto-increment, so inserting a member shifts every later value.
Option Explicit On 

Namespace Stp.Eeprom

    '=============================================================================================
    '   EEPROMアドレスの種類
    '=============================================================================================
    Public Enum AddressIndex
        Eeprom = 0  ' eepromアドレス
        Image       ' ラムイメージアドレス
        Direct      ' ラム直ダイレクトアドレス

    End Enum

    '=============================================================================================
    '   EEPROMデータの種類
    '=============================================================================================
    Public Enum DataIndex       ' data Link command 
        EepImg = 0  ' eepromデータ
        EepDir      ' eepromダイレクトデータ
        RamImg      ' ラムデータ
        RamDir      ' ラムダイレクトデータ
        MemImg      ' ラムイメージデータ
        MemDir      ' ラムイメージダイレクトデータ
        File        ' ファイルデータ
        ''' <summary>
        ''' By auto-increment, None takes the value 7, the last in the list.
        ''' </summary>
        None        ' データなし

    End Enum

End Namespace
