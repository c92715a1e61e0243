''' <summary>
''' Three two-member enums; the first two explicitly number from 1, while ModeEnum's Add and Edit
''' default to 0 and 1.
''' </summary>
Public Enum EnumAusweis
    Neu = 1
    Bearbeiten = 2
End Enum
Public Enum enumStatus
    Neu = 1
    Bearbeiten = 2
End Enum
Public Enum ModeEnum
    Add
    Edit
End Enum
