' Two numberings of the same six output devices: a packed index from 0 to 5, and positions 0 to 15
' with gaps.
Namespace Defined
    Public Enum AtmsOutDevIdIndex
        IntHeating = 0
        IntCooling = 1
        ExtOutDev1 = 2
        ExtOutDev2 = 3
        ExtOutDev3 = 4
        ExtOutDev4 = 5
    End Enum

    ''' <summary>
    ''' Internal devices take 0 and 1, external ones 8 to 11, and Reserved members fill the rest.
    ''' </summary>
    Public Enum AtmsOutDevIdBit
        IntHeating = 0
        IntCooling = 1
        Reserved02 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Reserved07 = 7
        ExtOutDev1 = 8
        ExtOutDev2 = 9
        ExtOutDev3 = 10
        ExtOutDev4 = 11
        Reserved12 = 12
        Reserved13 = 13
        Reserved14 = 14
        Reserved15 = 15
    End Enum
End Namespace
