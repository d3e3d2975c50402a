Imports System.Data.OleDb
Public Class Form2
    Public strRecNumber As String
    Private ds As New DataSet
    Private intCurrentIndex As Integer = 0
    Private da As New OleDb.OleDbDataAdapter
    Private conn As New OleDb.OleDbConnection
    Private blIsRecordLocked As Boolean

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When This Record is closed, UNLOCK the record so the ListView can show the notification info again.

        If blIsRecordLocked = False Then
            fncUNLockThisRecord()
            Form1.fncRELoadListView()
        End If
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read the record number and display the information in a label field for each record field,
        ' so when the user goes to update the record, the record info will be displayed on the screen so they'll know what they are working on.
        ' Form1 will already have passed the record number to this window via strRecNumber)
        Dim conn As OleDb.OleDbConnection = Nothing
        Try
            Dim strDatabasePassword As String
            Dim strConnectionString As String
            Dim cmdClients As OleDbCommand
            Dim drClients As OleDbDataReader

            ' Set the record lock state = not locked
            blIsRecordLocked = False

            ' Check whether another user already has this record locked.
            ' This subprocedure will set blIsRecordLocked = True if this record is locked already.
            fncCheckLockedStatus()


            ' Setup the database connection. 
            ' Retrieve all of the information for this record, and display it so user can view it.

            strDatabasePassword = "YOUR_DATABASE_PASSWORD"
            ' The Jet 4.0 OLE DB provider is 32-bit only, so the process must run as 32-bit for
            ' this connection to open.
            strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strDatabasePassword & "';" ' Access 97, 2000, 2003, & 2007
            conn = New OleDb.OleDbConnection(strConnectionString)

            conn.Open()

            cmdClients = New OleDb.OleDbCommand("SELECT ID, FullName, UserName, PhoneNumber, Details, Completed FROM Requested WHERE ID = @ID", conn)
            ' The string is converted to Integer when the command runs. A non-numeric value fails
            ' there and ends in the Catch below.
            cmdClients.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = strRecNumber
            drClients = cmdClients.ExecuteReader

            Do While drClients.Read
                Label6.Text = drClients.Item("FullName").ToString ' Full Name
                Label7.Text = drClients.Item("UserName").ToString ' Username
                Label8.Text = drClients.Item("PhoneNumber").ToString ' Phone Number
                Label9.Text = drClients.Item("Details").ToString ' Details
            Loop
            conn.Close()

            ' The lock is taken only when no other user holds it. Otherwise the details are shown
            ' read-only, and no tooltips are added.
            If Not blIsRecordLocked Then
                ' LOCK The Record
                ' First, Update the Requested Table, and mark this record as locked by the logged in Windows user
                fncLockThisRecord()

                ' Refresh the ListView area in Form1, so other users don't see the details any more.
                Form1.fncRELoadListView()
                ToolTip1.SetToolTip(TextBox1, "Enter the work you completed, and click on the button below to close this record.")
                ToolTip1.SetToolTip(Button1, "Click here to save and close this record")
            End If

        Catch ex As Exception
            ' Any failure in the lock check, the connection or the read lands here and closes the
            ' window without taking the lock. Setting blIsRecordLocked keeps FormClosing from
            ' releasing a lock that this window never took.
            If conn IsNot Nothing Then conn.Close()
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
            blIsRecordLocked = True
            Me.Close()
        End Try

    End Sub
    Private Sub fncCheckLockedStatus()
        ' Read the record and determine if this is already locked for editing.
        ' If it is, display that it is already locked, and have user wait until the current user is finished.


        Dim strDatabasePassword As String
        Dim strConnectionString As String
        Dim conn As OleDb.OleDbConnection
        Dim cmdClients As OleDbCommand
        Dim drClients As OleDbDataReader

        strDatabasePassword = "YOUR_DATABASE_PASSWORD"
        strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strDatabasePassword & "';" ' Access 97, 2000, 2003, & 2007
        conn = New OleDb.OleDbConnection(strConnectionString)
        conn.Open()
        Try
            cmdClients = New OleDb.OleDbCommand("SELECT ID, LockedByADUser FROM Requested WHERE ID = @ID", conn)
            cmdClients.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = strRecNumber
            drClients = cmdClients.ExecuteReader

            Do While drClients.Read()
                ' A DBNull field also gives "" through ToString, so both null and empty mean the
                ' record is free.
                If Len(drClients.Item("LockedByADUser").ToString) <> 0 Then
                    'Display the Note to the user indicating this record is currently locked by another user.

                    If Environment.UserName <> drClients.Item("LockedByADUser").ToString Then
                        MessageBox.Show("This Record is currently locked by Windows user (" & drClients.Item("LockedByADUser").ToString & ").", "Currently Locked Record - Please Wait")
                        ' Setting this keeps Form2_Load from taking the lock and keeps FormClosing
                        ' from releasing the other user's lock.
                        blIsRecordLocked = True
                        Me.Close()
                    End If


                End If
            Loop
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub fncLockThisRecord()
        ' Lock this record by this logged in Windows username

        ' Retrieve the fields from the Requested table, so we can update the fields.
        ' This is used to fill the datatable so we can edit the values of the fields in the record.


        Dim drow As DataRow
        Dim strDatabasePassword As String = "YOUR_DATABASE_PASSWORD" ' This is the same for all of the database files.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strDatabasePassword & "';" ' Access 97, 2000, 2003, 2006
        da.SelectCommand = New OleDb.OleDbCommand("SELECT ID, LockedByADUser FROM Requested") ' Load the FULL database into the data set (ds)
        da.SelectCommand.Connection = conn

        da.UpdateCommand = New OleDb.OleDbCommand("UPDATE Requested SET LockedByADUser = @LockedByADUser WHERE ID = @ID")
        da.UpdateCommand.Connection = conn

        ' You must add the parameters before attempting to update a database
        ' or nothing will be modified in the database. Many problems with updating
        ' tables can be traced back to these rows.
        ' This tells the OleDbDataAdapter control to map the ds.Tables(0).Columns(0)
        ' to the parameter.
        da.UpdateCommand.Parameters.Add("@LockedByADUser", OleDb.OleDbType.VarChar, 100, "LockedByADUser")
        ' OleDb binds parameters by position, not by name, so they must be added in the same order
        ' as the placeholders in the UPDATE. @ID has a fixed value and no source column, so any
        ' row da.Update sends writes to record strRecNumber, whichever row was edited.
        da.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = strRecNumber

        da.Fill(ds) ' Fills the dataSet, named "ds" using the dataAdapter, named "da"

        ' Row intCurrentIndex (0) is only the row that gets marked modified so that da.Update
        ' sends one UPDATE. The record that changes is chosen by @ID, not by this row's own ID.
        drow = ds.Tables(0).Rows(intCurrentIndex) ' This row provides access to current row's data. and setting the row name to drow.
        drow.BeginEdit()
        drow.Item("LockedByADUser") = Environment.UserName
        drow.EndEdit()

        ' da.Update writes only rows whose state is Modified, so the BeginEdit/EndEdit above is
        ' what makes it issue the UPDATE.
        da.Update(ds) ' Save all the data back to the database
        ds.AcceptChanges() ' Accepts the changes made to the dataset. Protects users from saving changed in the grid.

    End Sub

    Private Sub fncUNLockThisRecord()
        ' UN-Lock this record
        Dim drow As DataRow
        Dim strDatabasePassword As String = "YOUR_DATABASE_PASSWORD" ' This is the same for all of the database files.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strDatabasePassword & "';" ' Access 97, 2000, 2003, 2006
        da.SelectCommand = New OleDb.OleDbCommand("SELECT ID, LockedByADUser FROM Requested") ' Load the FULL database into the data set (ds)
        da.SelectCommand.Connection = conn

        da.UpdateCommand = New OleDb.OleDbCommand("UPDATE Requested SET LockedByADUser = @LockedByADUser WHERE ID = @ID")
        da.UpdateCommand.Connection = conn

        ' You must add the parameters before attempting to update a database
        ' or nothing will be modified in the database. Many problems with updating
        ' tables can be traced back to these rows.
        ' This tells the OleDbDataAdapter control to map the ds.Tables(0).Columns(0)
        ' to the parameter.
        da.UpdateCommand.Parameters.Add("@LockedByADUser", OleDb.OleDbType.VarChar, 100, "LockedByADUser")
        da.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = strRecNumber

        da.Fill(ds) ' Fills the dataSet, named "ds" using the dataAdapter, named "da"

        drow = ds.Tables(0).Rows(intCurrentIndex) ' This row provides access to current row's data. and setting the row name to drow.
        drow.BeginEdit()
        ' The empty string is what fncCheckLockedStatus reads as unlocked, because it only treats
        ' a non-zero length as a lock.
        drow.Item("LockedByADUser") = ""
        drow.EndEdit()

        da.Update(ds) ' Save all the data back to the database
        ds.AcceptChanges() ' Accepts the changes made to the dataset. Protects users from saving changed in the grid.

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Mark this record as Completed, and save the Notes to the database.

        Dim tmeCurrentTime As DateTime = DateTime.Now
        Dim drow As DataRow
        Dim strDatabasePassword As String = "YOUR_DATABASE_PASSWORD" ' This is the same for all of the database files.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & strDatabasePassword & "';" ' Access 97, 2000, 2003, 2006
        da.SelectCommand = New OleDb.OleDbCommand("SELECT ID, Completed, WorkCompleted, CompletedByADUser, CompletedTime FROM Requested") ' Load the FULL database into the data set (ds)
        da.SelectCommand.Connection = conn

        ' The placeholders are matched by position: the four SET values first, then @ID last.
        da.UpdateCommand = New OleDb.OleDbCommand("UPDATE Requested SET Completed = @Completed, WorkCompleted = @WorkCompleted, CompletedByADUser = @CompletedByADUser, CompletedTime = @CompletedTime WHERE ID = @ID")
        da.UpdateCommand.Connection = conn

        ' You must add the parameters before attempting to update a database
        ' or nothing will be modified in the database. Many problems with updating
        ' tables can be traced back to these rows.
        ' This tells the OleDbDataAdapter control to map the ds.Tables(0).Columns(0)
        ' to the parameter.
        da.UpdateCommand.Parameters.Add("@Completed", OleDb.OleDbType.VarChar, 3, "Completed")
        da.UpdateCommand.Parameters.Add("@WorkCompleted", OleDb.OleDbType.VarChar, 100, "WorkCompleted")
        da.UpdateCommand.Parameters.Add("@CompletedByADUser", OleDb.OleDbType.VarChar, 100, "CompletedByADUser")
        da.UpdateCommand.Parameters.Add("@CompletedTime", OleDb.OleDbType.VarChar, 50, "CompletedTime")
        da.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = strRecNumber
        da.Fill(ds) ' Fills the dataSet, named "ds" using the dataAdapter, named "da"

        drow = ds.Tables(0).Rows(intCurrentIndex) ' This row provides access to current row's data. and setting the row name to drow.
        drow.BeginEdit()
        drow.Item("Completed") = "YES"
        drow.Item("WorkCompleted") = TextBox1.Text
        drow.Item("CompletedByADUser") = Environment.UserName
        ' Only the time of day is stored, for example 14:05:09. The date is not kept in this
        ' column.
        drow.Item("CompletedTime") = tmeCurrentTime.ToString("HH:mm:ss")
        drow.EndEdit()

        da.Update(ds) ' Save all the data back to the database
        ds.AcceptChanges() ' Accepts the changes made to the dataset. Protects users from saving changed in the grid.

        ' UN-Lock this record
        fncUNLockThisRecord()

        ' RE-Load Form1's list to refresh the ListView so the new info is displayed for Form1 for updated information.
        Balloon.HideBalloon(Form1.NotifyIcon1)
        Form1.fncRELoadListView()

        MessageBox.Show("The record has been saved, and this window will now close.", "Saved & Completed")
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' Trimming can empty the box, and TextChanged then disables Button1. A note made only of
        ' spaces is therefore never saved.
        TextBox1.Text = Trim(TextBox1.Text)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Len of Nothing is 0, so an empty or cleared box keeps the button disabled.
        If Len(TextBox1.Text) < 1 Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub
End Class
