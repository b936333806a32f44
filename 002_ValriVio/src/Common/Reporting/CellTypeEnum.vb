Namespace Common.Reporting
Public Enum CellTypeEnum
    StringType
    NumberType
    ''' <summary>
    ''' The explicit 3 makes the values 0, 1 and 3, so 2 is left unassigned.
    ''' </summary>
    BooleanType = 3
End Enum
End Namespace
