' Failures take 0 to 2 and 6 to 7, and 3 to 5 are Reserved.
Namespace Defined
    Public Enum EtmsOtherFailDetectBit
        Ram = 0
        V24 = 1
        V3p3 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        ModelMismatch = 6
        ScuCommFail = 7
    End Enum
End Namespace
