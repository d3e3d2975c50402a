' Collects a request (full name, user name, phone, details) and appends it as a new row to the
' Requested table of an Access database through OleDb. On load, the form stops if another copy is
' running, reads the data folder from an ini file, builds the connection and the select and insert
' commands, and fills the dataset. Save copies the text boxes into a new row and pushes it through
' the adapter's insert command. Any error in load, ini reading or save shows a message and ends
' the process.
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' Holds the single table filled in Form1_Load; Save uses Tables(0), so it depends on that Fill
    ''' having succeeded.
    ''' </summary>
    Dim ds As New DataSet
    Dim intCurrentIndex As Integer = 0
    Dim da As New OleDb.OleDbDataAdapter
    Dim conn As New OleDb.OleDbConnection

    ''' <summary>
    ''' Set by fncReadINI to the folder holding PasswordDB.mdb; Form1_Load reads it right after to
    ''' build the connection string.
    ''' </summary>
    Public strDataPath As String

    '#################################################
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked


    End Sub

    ''' <summary>
    ''' Clears only the entry boxes; the dataset and database are not touched.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        'This sub clears the textboxes 
        TextBox5.Text = Nothing
        TextBox6.Text = Nothing
        TextBox7.Text = Nothing
        TextBox8.Text = Nothing

        TextBox5.Focus()


    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click

        Try
            ' Full Name is the only required field; the other three may be saved as empty strings.
            If TextBox5.Text = "" Then
                MessageBox.Show("The Full Name field is blank. You can't save when this field is blank.", "Missing Name")
                TextBox5.Focus()
                Exit Sub
            End If


            ' Line breaks are stripped so Details is stored on one line, e.g. "a" + CrLf + "b"
            ' becomes "ab".
            TextBox8.Text = Replace(TextBox8.Text, vbCrLf, "")

            Dim r As DataRow
            r = ds.Tables(0).NewRow

            r("FullName") = TextBox5.Text
            r("UserName") = TextBox6.Text
            r("PhoneNumber") = TextBox7.Text
            r("Details") = TextBox8.Text
            ' Every new request starts with Completed set to "NO".
            r("Completed") = "NO"
            ds.Tables(0).Rows.Add(r)

            ' Update runs the InsertCommand for the added row; AcceptChanges then marks it
            ' unchanged so a later Update does not insert it again.
            da.Update(ds)
            ds.AcceptChanges()

            'Data added to new record so now clear data
            TextBox5.Text = Nothing
            TextBox6.Text = Nothing
            TextBox7.Text = Nothing
            TextBox8.Text = Nothing

            TextBox5.Focus()

            MessageBox.Show("The new record has been saved.", "Saved")



        Catch ex As Exception

            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
            End

        End Try

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try

            'Get the current Process
            Dim procList() As Process = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
            'Determine if this application is already running
            If procList.Length > 1 Then
                'Its running, so show a message and shut down
                MessageBox.Show("This application is already running.", "Password Queue", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End
            End If


            ToolTip1.SetToolTip(TextBox5, "Enter the users full name here")
            ToolTip1.SetToolTip(TextBox6, "Enter the user name of the application here")
            ToolTip1.SetToolTip(TextBox7, "Enter the users phone number or extension here")
            ToolTip1.SetToolTip(TextBox8, "Enter any details for this request here")

            ' Must run before the connection string is built, because strDataPath supplies the
            ' database folder.
            Call fncReadINI()


            Dim strPassword As String = "DATABASE_PASSWORD_PLACEHOLDER"

            ' The database file is always PasswordDB.mdb inside the folder read from the ini file.
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strPassword & "';"

            da.SelectCommand = New OleDb.OleDbCommand( _
                "SELECT ID, FullName, UserName, PhoneNumber, Details, Completed FROM Requested")


            da.SelectCommand.Connection = conn

            ' OleDb binds parameters by position, not by name, so the Add calls below must follow
            ' the column order in VALUES.
            da.InsertCommand = New OleDb.OleDbCommand( _
           "INSERT INTO Requested(FullName, UserName, PhoneNumber, Details,Completed) VALUES(@FullName,@UserName,@PhoneNumber,@Details,@Completed)")
            da.InsertCommand.Connection = conn

            ' Each parameter takes its value from the named column of the added row; the sizes are
            ' the declared lengths, e.g. 100 for FullName.
            da.InsertCommand.Parameters.Add("@FullName", OleDb.OleDbType.VarChar, 100, "FullName")
            da.InsertCommand.Parameters.Add("@UserName", OleDb.OleDbType.VarChar, 50, "UserName")
            da.InsertCommand.Parameters.Add("@PhoneNumber", OleDb.OleDbType.VarChar, 30, "PhoneNumber")
            da.InsertCommand.Parameters.Add("@Details", OleDb.OleDbType.VarChar, 100, "Details")
            da.InsertCommand.Parameters.Add("@Completed", OleDb.OleDbType.VarChar, 3, "Completed")

            ' Fill opens and closes the connection itself and loads every Requested row into
            ' ds.Tables(0).
            da.Fill(ds)


        Catch ex As Exception

            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
            End

        End Try

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub Systray_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)


    End Sub

    '################################################################################################################################################
    Private Sub fncReadINI()
        'Read the ini file and load the variables

        Try

            ' The ini location is fixed; if the file is missing the Catch below ends the
            ' application.
            Dim configFile As New StreamReader("c:\Password Queue\PasswordQueue.ini", False)

            strDataPath = configFile.ReadLine

            configFile.Close()

            ' Only the first line is used: it is trimmed, its first 13 characters are dropped, and
            ' the rest is trimmed, e.g. "ABCDEFGHIJKLM D:\Data" gives "D:\Data".
            strDataPath = Trim(Mid(Trim(strDataPath), 14))


        Catch ex As Exception
            MessageBox.Show("An Error Occurred Reading the C:\Password Queue\PasswordQueue.ini file: " & ex.Message, "C:\Password QueuePassword\Queue.ini Error")
            End 'shut down if error

        Finally

        End Try
    End Sub

    '################################################################################################################################################
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Only a Yes answer disposes the form; No leaves it running.
        Dim dlgResult As DialogResult = MessageBox.Show("Are you sure you want to shut down this application?", "Are you sure you want to shut down Password Change - Request?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dlgResult = DialogResult.Yes Then

            Me.Dispose()
        Else

        End If


    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

    End Sub

    Private Sub HelpOtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpOtherSoftwareToolStripMenuItem.Click

        ' Opens the web page with the system's default handler.
        System.Diagnostics.Process.Start("http://www.allevia.com")

    End Sub


    Private Sub TextBox8_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus


    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub
End Class
