Public Class frmeval
    Inherits Form

End Class
