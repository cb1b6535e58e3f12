' Six divisions, dB1 to dB50, numbered implicitly 0 to 5 in order.
Namespace Defined
    Public Enum DecibelDivIndex
        dB1
        dB2
        dB5
        dB10
        dB20
        dB50
    End Enum
End Namespace
