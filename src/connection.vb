Imports MySql.Data.MySqlClient
Module connection
    ''' <summary>
    ''' Created once when the module initializes; every crud routine closes and reopens this same
    ''' connection object rather than making a new one.
    ''' </summary>
    Public con As MySqlConnection = connect()
    Public cmd As New MySqlCommand()
    Public da As New MySqlDataAdapter
    Public dt As New DataTable
    Public sql As String
    Public result As Integer


    Public Function connect() As MySqlConnection
        Return New MySqlConnection("user id=root;server=localhost;persistsecurityinfo=True;database=dbtbi;SslMode=none")
    End Function

    Public Sub SetParams(ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
    End Sub

End Module
