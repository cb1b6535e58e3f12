' Commands take 0 to 3 and Reserved members 4 to 7; [Stop] escapes a keyword.
Namespace Defined
    Public Enum DriverCommandBit
        Start = 0
        [Stop] = 1
        Reset = 2
        Inhibit = 3
        Reserved4 = 4
        Reserved5 = 5
        Reserved6 = 6
        Reserved7 = 7
    End Enum
End Namespace
