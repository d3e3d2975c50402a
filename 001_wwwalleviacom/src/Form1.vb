Public Class Form1
    ''' <summary>
    ''' Folder that holds the database file. fncReadINI fills it once at load from the first line of
    ''' the INI file. Both list loaders append the database file name to it, so neither may run
    ''' before it is set.
    ''' </summary>
    Public strDataPath As String

    ''' <summary>
    ''' Clicking the window's X only hides the form to the tray: the report form is closed and the
    ''' close is cancelled. Any other close reason, such as a system shutdown, falls through and
    ''' lets the form close.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Form3.Close()
            Me.Hide()
            e.Cancel = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' Startup order matters here. The single-instance check runs first, then the INI path is read,
    ''' and only then is the database queried, because the query builds its connection string from
    ''' strDataPath.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exit if the application is already running
        Me.WindowState = FormWindowState.Minimized
        ' Counts running processes that share this executable's name. This process is one of them,
        ' so a count above one means another copy is already running. The tray icon is hidden
        ' before End so it does not linger after the process stops.
        If Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            MessageBox.Show("This application is already running.", "Password Queue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            NotifyIcon1.Visible = False
            End
        End If
        'End Application if already Running

        Me.Hide()

        fncReadINI()

        fncFirstLoadListView()
    End Sub

    ''' <summary>
    ''' Works as a one-shot: it hides the form, then disables the timer so the tick does not repeat.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Visible = False
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Clicking the pending-requests balloon brings the form back from the tray and restores it
    ''' from the minimized state set at load. The double-click handler below does the same.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()


    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        fncRELoadListView()
    End Sub

    Private Sub fncReadINI()
        '==========================================================================================
        '==========================================================================================
        'Read C:\Password Queue\PasswordQueue.ini with default password DatabasePath 
        'and get path of only database.mdb that needs to be opened
        '==========================================================================================
        '==========================================================================================
        Try

            ' Only the first line is read. False turns off byte order mark detection.
            Dim objReader As New System.IO.StreamReader("c:\Password Queue\PasswordQueue.ini", False)
            strDataPath = objReader.ReadLine
            objReader.Close()
            ' Mid$ is 1-based, so starting at 14 drops the first 13 characters of the trimmed
            ' line, which is the length of a key such as DatabasePath=. For example, DatabasePath=
            ' D:\Data becomes D:\Data after the outer Trim. A line of 13 characters or fewer, or
            ' an empty file, yields an empty path.
            strDataPath = Trim(Mid$(Trim(strDataPath), 14))

        Catch ex As Exception
            ' Any read failure, such as a missing file, restores the window, removes the tray icon
            ' and ends the process, because nothing can be loaded without the path.
            Me.WindowState = FormWindowState.Normal
            NotifyIcon1.Dispose()
            MessageBox.Show("An Error Occurred Reading the C:\Password Queue\PasswordQueue.ini file: " & ex.Message, "C:\Password Queue\PasswordQueue.ini Error")
            NotifyIcon1.Dispose()
            End

        End Try
        '==========================================================================================
        '==========================================================================================
        '==========================================================================================
        '==========================================================================================
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit asks for confirmation because the X button only hides the form. End stops the
        ' process at once without raising FormClosing, so the tray icon is disposed first.
        Dim result As DialogResult = MessageBox.Show("Are you sure you want to shut down this application? You could send this application to the system tray by clicking on this windows X button.", "Are you sure you want to shut down Password Change Queue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()
            End
        End If
    End Sub

    ''' <summary>
    ''' Unlike fncRELoadListView, this clears the list before connecting. It also ends the whole
    ''' application on any error instead of keeping the previous list.
    ''' </summary>
    Public Sub fncFirstLoadListView()

        '==========================================================================================
        '==========================================================================================
        'Load up list view for unfinished database records from database...
        '==========================================================================================
        '==========================================================================================
        ListView1.Items.Clear()
        ' Counts the rows added. The count decides whether a balloon is shown and how it is
        ' worded.
        Dim int_count As Integer = 0

        Dim strNewDbPass As String = "DB_PASSWORD_PLACEHOLDER"
        Try


            'Open RequestedPassword Database into Database1 ReadOnly ADO recordset 
            Dim sConString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strDataPath + "\PasswordDB.mdb;Jet OLEDB:Database Password= '" + strNewDbPass + "';"
            Dim sSQL As String

            Dim oCon As New OleDb.OleDbConnection(sConString)
            oCon.Open()

            ' Lists only requests whose Completed column holds the text NO, in ID order.
            ' fncRELoadListView runs the same query.
            sSQL = "SELECT ID, FullName, UserName, PhoneNumber, Details, Completed, LockedByADUser FROM Requested WHERE Completed = 'NO' ORDER BY ID"

            Dim oCmd As New OleDb.OleDbCommand(sSQL, oCon)
            Dim oDR As OleDb.OleDbDataReader = oCmd.ExecuteReader()

            While oDR.Read() = True
                ' The ID becomes the item text, which ListView1_DoubleClick later hands to Form2.
                ' The name, user name, phone, details and lock holder follow as subitems.
                Dim lvwItem As New ListViewItem(oDR.Item("ID").ToString())
                lvwItem.SubItems.Add(oDR.Item("FullName").ToString())
                lvwItem.SubItems.Add(oDR.Item("UserName").ToString())
                lvwItem.SubItems.Add(oDR.Item("PhoneNumber").ToString())
                ' Each CR LF pair becomes two spaces so multi-line details fit in one cell. A lone
                ' LF is left unchanged.
                lvwItem.SubItems.Add(oDR.Item("Details").ToString().Replace(vbCrLf, "  "))
                lvwItem.SubItems.Add(oDR.Item("LockedByADUser").ToString())

                ListView1.Items.Add(lvwItem)
                int_count = int_count + 1

            End While

            oCon.Close()
            If int_count > 0 Then

                ' Picks singular or plural wording. One row gives There is 1 ... Request; three
                ' rows give There are 3 ... Requests.
                If int_count = 1 Then
                    NotifyIcon1.BalloonTipText = "There is " & int_count & " Pending Password Change/Reset Request"
                ElseIf int_count > 1 Then
                    NotifyIcon1.BalloonTipText = "There are " & int_count & " Pending Password Change/Reset Requests"
                End If

                NotifyIcon1.BalloonTipTitle = "Password Change Queue - Alert"
                ' Requests a display time of 30000 milliseconds, which is 30 seconds.
                NotifyIcon1.ShowBalloonTip(30000)
            Else
                ' With no pending rows, no balloon is shown. Instead the icon is hidden and shown
                ' again.
                NotifyIcon1.Visible = False
                NotifyIcon1.Visible = True
            End If

            '==========================================================================================
            '==========================================================================================

        Catch ex As Exception
            ' A failure here, for example a missing database or a wrong password, shows the
            ' message and then ends the application.
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
            NotifyIcon1.Visible = False
            End
        End Try '==========================================================================================
        '==========================================================================================


    End Sub

    ''' <summary>
    ''' SelectedItems(0) throws when nothing is selected, and the empty Catch turns that into a
    ''' no-op. The record ID is set on Form2 before ShowDialog, so it is already in place when the
    ''' modal dialog opens.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Try
            Form2.strRecNumber = ListView1.SelectedItems(0).Text
            Form2.ShowDialog()
        Catch ex As Exception
        End Try


    End Sub

    Private Sub ReloadListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadListToolStripMenuItem.Click
        fncRELoadListView()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub ReportAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportAllToolStripMenuItem.Click
        ' Disposing the default Form3 instance makes the next reference create a new one. Each
        ' click therefore opens a newly built report form instead of reusing the previous one.
        Form3.Dispose()
        Form3.Show()
    End Sub

    ''' <summary>
    ''' This runs every 6 seconds from Timer2 and from Reload List. Unlike the first load, it
    ''' ignores errors. Because the list is cleared only once the query has run, a failed read
    ''' leaves the last list in place until the next successful tick.
    ''' </summary>
    Public Sub fncRELoadListView()

        '==========================================================================================
        '==========================================================================================
        'Load up list view for unfinished database records from database...
        '==========================================================================================
        '==========================================================================================
        Dim int_count As Integer = 0

        Dim strNewDbPass As String = "DB_PASSWORD_PLACEHOLDER"
        ' Declared outside the Try so the Catch can close a connection that opened but failed
        ' later.
        Dim oCon As OleDb.OleDbConnection = Nothing
        Try
            'Open RequestedPassword Database into Database1 ReadOnly ADO recordset 
            Dim sConString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strDataPath + "\PasswordDB.mdb;Jet OLEDB:Database Password= '" + strNewDbPass + "';"
            Dim sSQL As String

            oCon = New OleDb.OleDbConnection(sConString)
            oCon.Open()

            sSQL = "SELECT ID, FullName, UserName, PhoneNumber, Details, Completed, LockedByADUser FROM Requested WHERE Completed = 'NO' ORDER BY ID"

            Dim oCmd As New OleDb.OleDbCommand(sSQL, oCon)
            Dim oDR As OleDb.OleDbDataReader = oCmd.ExecuteReader()
            ' An error after this point, while rows are being read, leaves the list partly filled
            ' until the next successful reload.
            ListView1.Items.Clear()

            While oDR.Read() = True
                Dim lvwItem As New ListViewItem(oDR.Item("ID").ToString())
                lvwItem.SubItems.Add(oDR.Item("FullName").ToString())
                lvwItem.SubItems.Add(oDR.Item("UserName").ToString())
                lvwItem.SubItems.Add(oDR.Item("PhoneNumber").ToString())
                lvwItem.SubItems.Add(oDR.Item("Details").ToString().Replace(vbCrLf, "  "))
                lvwItem.SubItems.Add(oDR.Item("LockedByADUser").ToString())
                ListView1.Items.Add(lvwItem)
                int_count = int_count + 1
            End While

            oCon.Close()

            If int_count > 0 Then

                If int_count = 1 Then
                    NotifyIcon1.BalloonTipText = "There is " & int_count & " Pending Password Change/Reset Request"
                ElseIf int_count > 1 Then
                    NotifyIcon1.BalloonTipText = "There are " & int_count & " Pending Password Change/Reset Requests"
                End If

                NotifyIcon1.BalloonTipTitle = "Password Change Queue - Alert"
                NotifyIcon1.ShowBalloonTip(30000)

            Else
                ' With no pending rows the balloon is hidden, so one shown for earlier requests
                ' does not linger after they are completed.
                Balloon.HideBalloon(NotifyIcon1)
            End If
            '==========================================================================================
            '==========================================================================================
        Catch ex As Exception
            ' Errors are swallowed, so a failed timer tick shows nothing to the user and the next
            ' tick tries again.
            If oCon IsNot Nothing Then oCon.Close()

        End Try  '==========================================================================================
        '==========================================================================================

    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Hides the form to the tray without exiting. Double-clicking the tray icon brings it
        ' back.
        Me.Hide()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

    End Sub



    Private Sub HelpOtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpOtherSoftwareToolStripMenuItem.Click
        ' Opens the web page in the default browser.
        System.Diagnostics.Process.Start("http://www.allevia.com")
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub
End Class
