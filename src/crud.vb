Imports MySql.Data.MySqlClient
Imports CrystalDecisions.Windows.Forms
Module crud
    ''' <summary>
    ''' Holds the reader for LoadData between its ExecuteReader call and its loop.
    ''' </summary>
    Private dbReader As MySqlDataReader
    Public DbDataReader As MySqlDataReader

    ''' <summary>
    ''' Runs sql on the shared cmd, with any parameters SetParams left on it, and returns True only
    ''' when at least one row was affected; zero rows or an exception give False.
    ''' </summary>
    Public Function myInsert(ByVal sql As String) As Boolean
        ' Closing first keeps Open from throwing when an earlier routine left the connection open.
        con.Close()
        Try
            con.Open()
            With cmd
                .Connection = con
                .CommandText = sql
                ' result lives in the connection module, so the affected-row count stays readable
                ' after this call returns.
                result = cmd.ExecuteNonQuery()
                con.Close()
                If result = 0 Then
                    Return False
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            ' Jumps past Return True to the terminate block, which closes the connection that may
            ' still be open when ExecuteNonQuery threw.
            GoTo terminate
        End Try
        Return True
terminate:
        con.Close()
        Return False
    End Function
    ''' <summary>
    ''' Same steps and return rules as myInsert; only the name differs.
    ''' </summary>
    Public Function myDelete(ByVal sql As String) As Boolean
        con.Close()
        Try
            con.Open()
            With cmd
                .Connection = con
                .CommandText = sql
                result = cmd.ExecuteNonQuery()
                con.Close()
                If result = 0 Then
                    Return False
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            GoTo terminate
        End Try
        Return True
terminate:
        con.Close()
        Return False
    End Function
    ''' <summary>
    ''' Same steps and return rules as myInsert and myDelete.
    ''' </summary>
    Public Function myUpdate(ByVal sql As String) As Boolean
        con.Close()
        Try
            con.Open()
            With cmd
                .Connection = con
                .CommandText = sql
                result = cmd.ExecuteNonQuery()
                con.Close()
                If result = 0 Then
                    Return False
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            GoTo terminate
        End Try
        Return True
terminate:
        con.Close()
        Return False
    End Function
    Public Sub mySelectQuery(ByVal sql As String)
        con.Close()
        Try
            con.Open()
            With cmd
                .Connection = con
                .CommandText = sql
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

        ' The connection is left closed, and DataAdapter.Fill opens and closes a closed connection
        ' on its own during the later fill.
        con.Close()
        da.Dispose()
    End Sub
    ''' <summary>
    ''' Fills a table from cmd and lets CaseResult pick the reaction; whether the query returned any
    ''' rows decides between the success branch and the failure branch.
    ''' </summary>
    Public Sub Checkresult(ByVal CaseResult As String)
        ' This local table hides the module-level dt, so a report table built by myreporting is
        ' left untouched.
        Dim dt As New DataTable
        Try
            With da
                .SelectCommand = cmd
                .Fill(dt)


                ' Success means the select returned at least one row, so for add, Update and
                ' DELETE the caller must pass a query whose rows show that the change took place.
                If dt.Rows.Count > 0 Then
                    Select Case CaseResult
                        Case "evalcheck"
                            Dim infoTest = dt.Rows(0)("IDNO")

                        Case "add"
                            MessageBox.Show("Your Data Has Been added")
                            ' Inputs on several forms are cleared whichever form asked for the
                            ' add, because these are the shared default form instances.
                            frmaddstudent.TextBox1.Text = ""
                            frmaddstudent.TextBox2.Text = ""
                            frmaddstudent.TextBox3.Text = ""
                            frmaddstudent.TextBox4.Text = ""
                            frmteacher.TextBox1.Text = ""
                            frmteacher.TextBox2.Text = ""
                            frmaccount.TextBox1.Text = ""
                            frmaccount.TextBox2.Text = ""
                            frmaccount.ComboBox1.Text = ""
                            tblschedule.txtsub.Text = ""
                            tblschedule.txtsem.Text = ""
                            tblschedule.txtsy.Text = ""
                            tblschedule.txtsched.Text = ""
                            tblschedule.txtunit.Text = ""


                        Case "Update"
                            MessageBox.Show("Your Data Has Been Updated")
                            frmaddstudent.TextBox1.Text = ""
                            frmaddstudent.TextBox2.Text = ""
                            frmaddstudent.TextBox3.Text = ""
                            frmaddstudent.TextBox4.Text = ""
                            frmteacher.TextBox1.Text = ""
                            frmteacher.TextBox2.Text = ""

                        ' DELETE shows no message here and has no branch for an empty result, so a
                        ' query returning no rows passes silently.
                        Case "DELETE"
                            frmteacher.TextBox1.Text = ""
                            frmteacher.TextBox2.Text = ""
                            frmaddstudent.TextBox1.Text = ""
                            frmaddstudent.TextBox2.Text = ""
                            frmaddstudent.TextBox3.Text = ""
                            frmaddstudent.TextBox4.Text = ""
                            tblschedule.txtsched.Text = ""
                            tblschedule.txtsem.Text = ""
                            tblschedule.txtsub.Text = ""
                            tblschedule.txtsy.Text = ""
                            tblschedule.txtunit.Text = ""
                        ' Copies IDNO and GRADE from the first row into the session values; GRADE
                        ' must convert to Integer, or the catch below shows the error.
                        Case "login"
                            MessageBox.Show("You are now login")

                            studid = dt.Rows(0)("IDNO")
                            studgrade = dt.Rows(0)("GRADE")

                            Debug.WriteLine("studid =======================>" & studid)

                            MainForm.Label1.Text = "Logged in as Student"
                            frmstudentlogin.TextBox1.Text = Nothing
                            frmstudentlogin.Hide()

                            frmeval.Show()

                        ' Stores username, id and user_type from the first row before any check,
                        ' but unlocks the menu only when both typed fields match the row and
                        ' user_type is Administrator; other user types get the label and no
                        ' enabled buttons.
                        Case "adminLogin"
                            MessageBox.Show("You are now login")
                            frmadminlogin.Close()

                            Username = dt.Rows(0)("username")
                            UserId = dt.Rows(0)("id")
                            userType = dt.Rows(0)("user_type")
                            MainForm.Label1.Text = "Logged in as " + userType

                            With frmadminlogin
                                If .TextBox1.Text = dt.Rows(0)("username") And .TextBox2.Text = dt.Rows(0)("password") Then
                                    If dt.Rows(0)("user_type") = "Administrator" Then
                                        MainForm.logad.Visible = False
                                        MainForm.logstudent.Visible = False
                                        MainForm.logout.Visible = True

                                        MainForm.tsbtneval.Enabled = True
                                        MainForm.tsbtnSched.Enabled = True
                                        MainForm.tsbtnManage.Enabled = True
                                    End If

                                End If
                            End With


                    End Select
                Else
                    ' With no rows, only login, add and Update show a message; every other
                    ' CaseResult ends silently.
                    Select Case CaseResult
                        Case "login"
                            MessageBox.Show("Invalid ID")
                        Case "add"
                            MessageBox.Show("Your Data Has not Been added")

                        Case "Update"
                            MessageBox.Show("Your Data Has not Been Updated")
                    End Select
                End If
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' obj is late-bound and must expose Rows with Clear and Add, as a grid does; caseswitch fixes
    ''' how many leading columns are copied per row: addstudent 5, addteacher 3, addaccount 4,
    ''' addsched 6, Sched 10, quest and result 2.
    ''' </summary>
    Public Sub LoadData(ByVal obj As Object, ByVal caseswitch As String)
        con.Close()
        Try
            con.Open()
            ' Relies on cmd already carrying its connection and text, as mySelectQuery leaves
            ' them.
            dbReader = cmd.ExecuteReader
            ' Rows are cleared before the first Read, so a query with no rows, or an unknown
            ' caseswitch, leaves obj empty.
            obj.rows.clear()
            Do While dbReader.Read
                Select Case caseswitch

                    Case "addstudent"

                        obj.Rows.Add(dbReader(0), dbReader(1), dbReader(2), dbReader(3), dbReader(4))

                    Case "addteacher"
                        obj.Rows.Add(dbReader(0), dbReader(1), dbReader(2))

                    Case "addaccount"
                        obj.Rows.Add(dbReader(0), dbReader(1), dbReader(2), dbReader(3))

                    Case "addsched"
                        obj.Rows.Add(dbReader(0), dbReader(1), dbReader(2), dbReader(3), dbReader(4), dbReader(5))
                    Case "Sched"
                        ' The query must return at least ten columns here; fewer makes the indexer
                        ' throw, the catch shows the message, and rows already added stay.
                        obj.Rows.Add(dbReader(0), dbReader(1), dbReader(2), dbReader(3), dbReader(4), dbReader(5), dbReader(6), dbReader(7), dbReader(8), dbReader(9))

                    Case "quest"
                        obj.Rows.Add(dbReader(0), dbReader(1))

                    Case "result"
                        obj.Rows.Add(dbReader(0), dbReader(1))

                End Select

            Loop

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        con.Close()
    End Sub
    ''' <summary>
    ''' Binds the combo to the rows of cmd, showing the member column and returning the idparam
    ''' column as SelectedValue.
    ''' </summary>
    Public Sub fillcombo(ByVal combo As ComboBox, ByVal member As String, ByVal idparam As String)
        Dim dt As New DataTable
        Try
            With da
                .SelectCommand = cmd
                .Fill(dt)

                With combo
                    .DataSource = dt
                    .DisplayMember = member
                    .ValueMember = idparam
                    ' Binding a data source selects the first item, so setting -1 afterwards
                    ' starts the combo with nothing chosen.
                    .SelectedIndex = -1
                    .AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
                    .AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
                End With
                da.Dispose()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Sets cmd's text to query itself but keeps any parameters still on cmd from the last
    ''' SetParams call.
    ''' </summary>
    Public Sub PrintReport(ByVal query As String, ByVal FilePath As String, ByVal ReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer)
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Dim dt As New DataTable
        Try
            With cmd
                .Connection = con
                .CommandText = query
            End With
            da.SelectCommand = cmd
            da.Fill(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' FilePath is appended directly to StartupPath, so it must start with a separator, as
        ' "\Reports\x.rpt" does; this runs even when the fill failed, giving the report an empty
        ' table, and a load error escapes to the caller.
        report.Load(Application.StartupPath & FilePath)
        report.SetDataSource(dt)
        ReportViewer.ReportSource = report
        ReportViewer.Refresh()
    End Sub
    '---------------------------------------------------------------------------------------
    Public Sub myreporting(rptsql As String, rptname As String)
        ' Replaces the module-level dt with a new table on each call, unlike the other routines,
        ' which fill local tables.
        dt = New DataTable
        Try
            ' The connection is closed so that Fill opens and closes it itself.
            con.Close()
            cmd.Connection = con
            cmd.CommandText = rptsql
            da.SelectCommand = cmd
            da.Fill(dt)
            ' For rptname "grades" this gives StartupPath\Reports\grades.rpt.
            Dim rptpath As String = Application.StartupPath & "\Reports\" & rptname & ".rpt"

            ' The query has already run at this point; a missing file only stops the viewer from
            ' being shown.
            If Not System.IO.File.Exists(rptpath) Then
                MsgBox("Unable to locate file")
                Exit Sub
            End If
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
            rpt.Load(rptpath)
            rpt.SetDataSource(dt)
            ' The report goes into frmprint's viewer, which is then shown.
            With frmprint
                .CrystalReportViewer1.ReportSource = rpt
                .Show()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first column of the first row that cmd returns; callers must test for Nothing,
    ''' which stands for both no rows and a failed query.
    ''' </summary>
    Function getsvalue() As Object
        Dim outParam As Object = Nothing
        Dim dtX As DataTable
        dtX = New DataTable
        Try
            da.SelectCommand = cmd
            da.Fill(dtX)
            ' With zero rows, Rows(0) throws, the catch only logs it, and outParam stays Nothing.
            outParam = dtX.Rows(0)(0)

        Catch ex As Exception
            Debug.WriteLine("getsvalue ===================>" & ex.Message)
        End Try

        Return outParam
    End Function


End Module
