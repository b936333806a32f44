''' <summary>
''' Task filter choices AllTasks, OpenTasks and MyTasks, numbered 0, 1 and 2.
''' </summary>
Public Enum TaskFilterValue
    AllTasks
    OpenTasks
    MyTasks
End Enum
