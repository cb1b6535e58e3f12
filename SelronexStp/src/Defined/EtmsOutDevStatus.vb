Namespace Defined
    ''' <summary>
    ''' Masks of the output-device state register, one for each EtmsOutDevStateBit position.
    ''' </summary>
    <Flags()> _
    Public Enum EtmsOutDevStatus
        OutputCommand = 1 << EtmsOutDevStateBit.Output
        ForcedStateMotorTemp = 1 << EtmsOutDevStateBit.ForcedMotorTemp
        ForcedStateOverheat = 1 << EtmsOutDevStateBit.ForcedOverheat
        ForcedStateInhibit = 1 << EtmsOutDevStateBit.ForcedInhibit
        ForcedStateManual = 1 << EtmsOutDevStateBit.ForcedManual
        UnavailableStateInDev = 1 << EtmsOutDevStateBit.UnavailableInDev
        UnavailableStateConfig = 1 << EtmsOutDevStateBit.UnavailableConfig
    End Enum
End Namespace
