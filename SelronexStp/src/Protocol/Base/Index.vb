Namespace Protocol.Base
''' <summary>
''' パラメータ数。InitializeReadParamNum / InitializeWriteParamNum に渡します。
''' </summary>
Public Enum ParamNum
    ''' <summary>パラメータなし</summary>
    None = 0
    ''' <summary>パラメータ 1 個</summary>
    _1 = 1
End Enum

''' <summary>
''' 通信方向。Frame の方向別配列 (_CommParam, _CommRecv, _CommData ...) の添字で、Frame.ArIndex と同じ値です。
''' </summary>
Public Enum CommDirect
    Read = 0
    Write = 1
End Enum

''' <summary>
''' コマンド文字列 _CommCmd の添字。Cmd は応答の先頭に返る " CMD" 形式 (Frame.ArIndex.Write) です。
''' </summary>
Public Enum CC
    Cmd = 1
End Enum

''' <summary>
''' コマンド文字列 _CommCmd の添字。Command は応答の先頭に返る " CMD" 形式 (Frame.ArIndex.Write) です。
''' </summary>
Public Enum CommItemIndex
    Command = 1
End Enum
End Namespace
