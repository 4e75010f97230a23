Public Class frmCreateRotatingSnippets
    Inherits ChildForm
    Public Project_id As Integer
End Class
