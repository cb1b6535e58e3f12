' Eight modes fill the numbers 0 to 7, with no Reserved gaps between them.
Namespace Defined
    Public Enum EtmsInDevLowerTempDetectModeBit
        Levitation = 0
        NoLevitation = 1
        Accel = 2
        Normal = 3
        Brake = 4
        Autotest = 5
        Tuning = 6
        Others = 7
    End Enum
End Namespace
