' Provides the shared write side of the loader boot commands: one baud-rate index parameter and no
' read parameters. It sets no command itself. LoaderBootSpv, LoaderBootMtr and LoaderBootAmb each
' call InitializeCommand in their own constructors, which run after this one has sized the
' parameter lists.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ローダーBOOT
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ローダーBOOT基本クラス</summary>
    ''' <remarks></remarks>
    Public Class BaseLoaderBoot
        Inherits Command

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Sub New()
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            InitializeWriteParamNum(1)
        End Sub

        ''' <summary>パラメータの設定</summary>
        ''' <param name="Index">ボーレートインデックス書込</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamBaudRateIndex(ByVal Index As BaudRateIndex)
            ' The BaudRateIndex value goes to SetWriteParam with Int16Item.Length as its width. No
            ' range check is made here.
            SetWriteParam(ParamIndex.BaudRateIndex, Index, Int16Item.Length)
        End Sub
        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Enum ParamIndex
            BaudRateIndex = 0  ' ボーレートインデックス
        End Enum

    End Class

End Namespace
