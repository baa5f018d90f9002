''' <summary>
''' Names two modes, with Add stored as 0 and Edit as 1.
''' </summary>
Public Enum ModeEnum
    Add = 0
    Edit = 1
End Enum
