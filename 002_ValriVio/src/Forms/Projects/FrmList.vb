' Declares the FrmList class in Forms.Projects, adding no members here.
Namespace Forms.Projects
Public Class FrmList

End Class
End Namespace
