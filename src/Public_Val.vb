''' <summary>
''' Session values shared across forms; the login branches of Checkresult fill studid, studgrade,
''' Username, UserId and userType.
''' </summary>
Module Public_Val
    Public studentid As String = ""
    Public userType As String = ""
    Public studgrade As Integer
    Public UserId As String = ""
    Public Username As String = ""
    Public studid As String = ""

End Module
