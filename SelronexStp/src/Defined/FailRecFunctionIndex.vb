' Five functions with explicit values 0 to 4; [Stop] escapes a keyword.
Namespace Defined
    Public Enum FailRecFunctionIndex
        [Stop] = 0
        StartByFailure = 1
        StartByWarning = 2
        StartByFailureWarning = 3
        Clear = 4
    End Enum
End Namespace
