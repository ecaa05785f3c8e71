''' <summary>
''' Lists the four kinds of command a ProcessItem can carry.
''' </summary>
Public Enum ProcessType
    Folder
    Copy
    Remove
    Description
End Enum
