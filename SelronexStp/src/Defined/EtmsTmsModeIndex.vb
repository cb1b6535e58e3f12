' Seven modes with explicit values 0 to 6, and the three Inspection states occupy 4 to 6.
Namespace Defined
    Public Enum EtmsTmsModeIndex
        Initial = 0
        WithoutControl = 1
        WithControl = 2
        WithError = 3
        InspectionDone = 4
        InspectionBusy = 5
        InspectionReady = 6
    End Enum
End Namespace
