Public Class frmTempleateTags
    Inherits ChildForm

End Class
