Namespace Defined
    ''' <summary>
    ''' Masks of the input-device state register, one for each named EtmsInDevStateBit position.
    ''' </summary>
    <Flags()> _
    Public Enum EtmsInDevStatus
        AtTemp = 1 << EtmsInDevStateBit.AtTemp
        UnavailableStateHardware = 1 << EtmsInDevStateBit.UnavailableHardware
        UnavailableStateConfig = 1 << EtmsInDevStateBit.UnavailableConfig
    End Enum
End Namespace
