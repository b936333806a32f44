' Declares class FrmList in namespace Forms.Tasks, with no members here.
Namespace Forms.Tasks
Public Class FrmList

End Class
End Namespace
