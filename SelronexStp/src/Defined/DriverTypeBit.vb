' Five driver types take 0 to 4, and Reserved members fill 5 to 7.
Namespace Defined
    Public Enum DriverTypeBit
        RS232 = 0
        RS232RS485Single = 1
        RS485Single = 2
        RS485Multi = 3
        NetworkOption = 4
        Reserved05 = 5
        Reserved06 = 6
        Reserved07 = 7
    End Enum
End Namespace
