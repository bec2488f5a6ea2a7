Public Class tblschedule
    Inherits Form

    Friend WithEvents txtsub, txtsem, txtsy, txtsched, txtunit As New TextBox
End Class
