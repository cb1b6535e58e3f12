' Numbers 0 to 2 name port options, and 3 to 7 are Reserved, completing eight positions.
Namespace Defined
    Public Enum ComPortConfigBit
        Rs485IdAvailable = 0
        TreminatorAvailable = 1
        ProfibussAddressAvailable = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Reserved07 = 7
    End Enum
End Namespace
