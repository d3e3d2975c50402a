Imports System.IO
Imports www.allevia.com
Imports www.allevia.com.My

''' <summary>
''' The jobs of Password Change - Queue, through its forms as the program joins them, on a
''' database made from the shipped schema.
''' </summary>
Public Class QueueTests
    ''' <summary>
    ''' xUnit builds this class anew for each test, so every test gets its own working folder and
    ''' database; PrepareFolder also makes that folder current, so the relative paths used later,
    ''' such as the opener and its "opened" note, resolve inside it.
    ''' </summary>
    Public Sub New()
        PrepareFolder()
    End Sub

    ''' <summary>The program's Form1, started as the program starts it, hidden to the tray.</summary>
    Private Shared Function Started() As Form1
        ' This is the default instance of Form1, and it is a new one here because OnUiThread runs
        ' each test on a thread of its own.
        Dim form As Form1 = MyProject.Forms.Form1
        form.Show()
        ' Pump lets the messages that Show queued be handled before the caller checks the form's
        ' visibility, list and balloon.
        Pump()
        Return form
    End Function

    ''' <summary>The list's rows, their columns joined by "|".</summary>
    Private Shared Function Listed(ByVal form As Form1) As String()
        ' Each row becomes its sub-item texts joined by "|", so a row with ID 1 and an empty last
        ' column reads like "1|Ann Smith|ann smith|555|locked out|", with the trailing "|"
        ' standing for that empty column.
        Return form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(column) column.Text))).ToArray()
    End Function

    ''' <summary>Double-clicks the first row, doing what is given with the Work Completed window.</summary>
    Private Shared Sub OpenFirstRow(ByVal form As Form1, ByVal withWindow As Action(Of Form2))
        ' The first row is selected before the double-click, as it would be by a real double-click
        ' on it.
        form.ListView1.Items(0).Selected = True
        ' The action is registered before the click. Harness's timer runs it on the window through
        ' BeginInvoke when a visible Form2 appears, and then removes it, so it runs at most once.
        WhenShown("Form2") = Sub(window) withWindow(DirectCast(window, Form2))
        ' Raise calls the ListView's protected OnDoubleClick through reflection, which raises
        ' DoubleClick as a user's double-click would.
        Raise(form.ListView1, "OnDoubleClick")
    End Sub

    ''' <summary>
    ''' The lock is read straight from the database file rather than through the form; Single throws
    ''' unless exactly one row has that ID.
    ''' </summary>
    Private Shared Function LockedBy(ByVal id As Long) As Object
        Return Rows("SELECT LockedByADUser FROM Requested WHERE ID = @p1", id).Single()(0)
    End Function

    <Fact>
    Public Sub StartListsTheOpenRequestsOldestFirstHiddenInTheTrayWithABalloon()
        ' On a new database these requests get IDs 1, 2 and 3. ID 1 has a CRLF in its details, ID
        ' 2 is marked completed at once, and ID 3 is locked by another user.
        AddRequest("Ann Smith", "locked out" & vbCrLf & "since Monday")
        Execute("UPDATE Requested SET Completed = 'YES' WHERE ID = @p1", AddRequest("Cy Done"))
        AddRequest("Bob Brown", lockedBy:="alice")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       Assert.False(form.Visible)
                       Assert.True(form.NotifyIcon1.Visible)
                       ' The CRLF in ID 1's details shows in the list as two spaces, the completed
                       ' ID 2 is absent, and the last column holds the lock owner, which is empty
                       ' for ID 1. That leaves 2 rows, and the balloon text counts 2.
                       Assert.Equal({"1|Ann Smith|ann smith|555|locked out  since Monday|", "3|Bob Brown|bob brown|555||alice"}, Listed(form))
                       Assert.Equal("There are 2 Pending Password Change/Reset Requests", form.NotifyIcon1.BalloonTipText)
                       Assert.True(BalloonShown())
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheBalloonSaysOnePendingRequestAndIsNotShownForNone()
        ' With no requests, the balloon text stays empty and no balloon window is open.
        OnUiThread(Sub()
                       Assert.Equal("", Started().NotifyIcon1.BalloonTipText)
                       Assert.False(BalloonShown())
                   End Sub)
        ' The second OnUiThread runs on a new thread and so gets a new default Form1, which reads
        ' the one request and words its balloon text in the singular.
        AddRequest("Ann Smith")
        OnUiThread(Sub() Assert.Equal("There is 1 Pending Password Change/Reset Request", Started().NotifyIcon1.BalloonTipText))
    End Sub

    <Fact>
    Public Sub StartEndsOnASecondCopyOrAnIniOrDatabaseThatCannotBeRead()
        ' This is the caption that the ini error box is expected to carry once PasswordQueue.ini
        ' has been deleted.
        AssertStartEnds("C:\Password Queue\PasswordQueue.ini Error")
    End Sub

    <Fact>
    Public Sub EverySixSecondsAndOnReloadListTheListIsReadAgain()
        AddRequest("Ann Smith")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       ' Timer2 should be running with a 6000 ms interval. Raising its Tick
                       ' directly takes the place of waiting six seconds, after which the request
                       ' added meanwhile gives 2 rows.
                       Assert.Equal(6000, form.Timer2.Interval)
                       Assert.True(form.Timer2.Enabled)
                       AddRequest("Bob Brown")
                       Raise(form.Timer2, "OnTick")
                       Assert.Equal(2, form.ListView1.Items.Count)
                       Assert.Equal("There are 2 Pending Password Change/Reset Requests", form.NotifyIcon1.BalloonTipText)
                       ' Completing every row and reloading should empty the list and leave no
                       ' balloon showing.
                       Execute("UPDATE Requested SET Completed = 'YES'")
                       form.ReloadListToolStripMenuItem.PerformClick()
                       Assert.Empty(form.ListView1.Items)
                       Assert.False(BalloonShown())
                       ' With the database file gone, a reload is expected to show no message box,
                       ' unlike Report All at the end of the report test.
                       File.Delete(Database)
                       form.ReloadListToolStripMenuItem.PerformClick()
                       Assert.Empty(Messages)
                   End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheTrayIconOrAClickOnTheBalloonShowsTheWindow()
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       ' A double-click on the tray icon should show the window in the normal
                       ' state; after Hide, a click on the balloon should show it again.
                       Raise(form.NotifyIcon1, "OnDoubleClick")
                       Pump()
                       Assert.True(form.Visible)
                       Assert.Equal(FormWindowState.Normal, form.WindowState)
                       form.Hide()
                       Raise(form.NotifyIcon1, "OnBalloonTipClicked")
                       Assert.True(form.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheCloseButtonOrSendToSystemTrayHidesTheWindowAndClosesTheReport()
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       Raise(form.NotifyIcon1, "OnDoubleClick")
                       ' The report is opened first so that the close can be seen to hide it as
                       ' well.
                       form.ReportAllToolStripMenuItem.PerformClick()
                       Dim report As Form3 = MyProject.Forms.Form3
                       ' Close is expected to hide Form1 rather than dispose it, so the tray
                       ' program keeps running.
                       form.Close()
                       Assert.False(form.Visible)
                       Assert.False(form.IsDisposed)
                       Assert.False(report.Visible)
                       Raise(form.NotifyIcon1, "OnDoubleClick")
                       ' ToolStripMenuItem1 is the menu entry that this test expects to hide the
                       ' window as the close button does.
                       form.ToolStripMenuItem1.PerformClick()
                       Assert.False(form.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksAndEndsTheProgramOnlyOnYes()
        Dim question As String = "Are you sure you want to shut down Password Change Queue?: Are you sure you want to shut down this application? You could send this application to the system tray by clicking on this windows X button."
        ' Exit ends the program, so it runs in a child process. The child answers No, prints
        ' "still running", then answers Yes, and the output must show the question on both sides
        ' of that line, then the exit code. It must never show "returned", which RunChild prints
        ' only when the scenario comes back.
        Dim output As String = RunAsProcess("ExitNoThenYes")
        Assert.StartsWith(question & vbLf & "still running" & vbLf & question & vbLf & "exit", output)
        Assert.DoesNotContain("returned", output)
    End Sub

    <Fact>
    Public Sub DoubleClickOnARequestShowsItAndLocksItForThisUser()
        Dim id As Long = AddRequest("Ann Smith", "locked out")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       Dim seen As String = Nothing
                       OpenFirstRow(form, Sub(window)
                                              ' Everything is recorded while Form2 is still open:
                                              ' its title, the four labels, the lock as stored and
                                              ' the list row. The lock is therefore seen before
                                              ' the close can release it.
                                              seen = String.Join("|", window.Text, window.Label6.Text, window.Label7.Text, window.Label8.Text, window.Label9.Text, LockedBy(id), Listed(form).Single())
                                              window.Close()
                                          End Sub)
                       ' The current Windows user name is expected both in the database lock and
                       ' in the list's last column.
                       Assert.Equal("Work Completed|Ann Smith|ann smith|555|locked out|" & Environment.UserName & "|1|Ann Smith|ann smith|555|locked out|" & Environment.UserName, seen)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ARequestLockedByAnotherUserIsNotOpenedAndStaysLocked()
        Dim id As Long = AddRequest("Ann Smith", lockedBy:="alice")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       ' For a request locked by another user, exactly one box should name that
                       ' user, and Form2 should stay hidden; the action only closes a window if
                       ' one does open.
                       OpenFirstRow(form, Sub(window) window.Close())
                       Assert.Equal({"Currently Locked Record - Please Wait: This Record is currently locked by Windows user (alice)."}, Messages)
                       Assert.False(MyProject.Forms.Form2.Visible)
                       Assert.Equal("alice", LockedBy(id))
                       ' Nor is it released when the lock check cannot read the database, which is back by the close.
                       File.Move(Database, Database & ".away")
                       ' The action puts the file back when Form2 is shown, so the later LockedBy
                       ' reads the original database and its lock.
                       OpenFirstRow(form, Sub(window) File.Move(Database & ".away", Database))
                       Assert.StartsWith(DatabaseError, Messages.Last())
                       Assert.Equal("alice", LockedBy(id))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClosingARequestWithoutCompletingItReleasesTheLock()
        Dim id As Long = AddRequest("Ann Smith")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       ' Closing Form2 without Completed should reset the lock to an empty string,
                       ' both in the database and in the refreshed list row.
                       OpenFirstRow(form, Sub(window) window.Close())
                       Assert.Equal("", LockedBy(id))
                       Assert.Equal({"1|Ann Smith|ann smith|555||"}, Listed(form))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CompletedStoresTheWorkAndTakesTheRequestOffTheList()
        Dim id As Long = AddRequest("Ann Smith")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       OpenFirstRow(form, Sub(window)
                                              ' The note has spaces around it, and LostFocus is
                                              ' raised as when the user leaves the box; the stored
                                              ' WorkCompleted is expected to be trimmed.
                                              window.TextBox1.Text = "  password reset  "
                                              Raise(window.TextBox1, "OnLostFocus")
                                              window.Button1.PerformClick()
                                          End Sub)
                       Assert.Equal({"Saved & Completed: The record has been saved, and this window will now close."}, Messages)
                       ' Of the five columns read, the first four are compared exactly and the
                       ' time only by its hh:mm:ss shape, since its value depends on the clock.
                       Dim row() As Object = Rows("SELECT Completed, WorkCompleted, CompletedByADUser, LockedByADUser, CompletedTime FROM Requested WHERE ID = @p1", id).Single()
                       Assert.Equal({"YES", "password reset", Environment.UserName, ""}, row.Take(4))
                       Assert.Matches("^\d\d:\d\d:\d\d$", CStr(row(4)))
                       ' With its only request completed, the list empties and no balloon shows.
                       Assert.Empty(form.ListView1.Items)
                       Assert.False(BalloonShown())
                   End Sub)
    End Sub

    <Fact>
    Public Sub CompletedIsEnabledOnlyWhileTheTrimmedNoteIsNotEmpty()
        AddRequest("Ann Smith")
        OnUiThread(Sub()
                       ' Button1's state is taken three times. Before typing it is False. Right
                       ' after three spaces are typed it is True, because no check has run yet.
                       ' After LostFocus it is False again, because the trimmed note is empty.
                       Dim enabled As New List(Of Boolean)
                       OpenFirstRow(Started(), Sub(window)
                                                   enabled.Add(window.Button1.Enabled)
                                                   window.TextBox1.Text = "   "
                                                   enabled.Add(window.Button1.Enabled)
                                                   Raise(window.TextBox1, "OnLostFocus")
                                                   enabled.Add(window.Button1.Enabled)
                                                   window.Close()
                                               End Sub)
                       Assert.Equal({False, True, False}, enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReportAllListsEveryRecordNewestFirstInAFreshWindow()
        ' ID 1 is completed with a fixed user, time and note, while ID 2 stays open; the report
        ' should list both, with ID 2 above ID 1.
        Dim id As Long = AddRequest("Ann Smith", "locked out")
        Execute("UPDATE Requested SET Completed = 'YES', WorkCompleted = 'reset', CompletedByADUser = 'bob', CompletedTime = '14:05:09' WHERE ID = @p1", id)
        AddRequest("Bob Brown")
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       form.ReportAllToolStripMenuItem.PerformClick()
                       Dim report As Form3 = MyProject.Forms.Form3
                       ' Carriage returns are removed so that the expected blocks can be written
                       ' with vbLf alone.
                       Dim text As String = report.RichTextBox1.Text.Replace(vbCr, "")
                       Assert.True(report.Visible)
                       Assert.Contains(" Rec #: 2" & vbLf & " Name: Bob Brown" & vbLf, text)
                       Assert.Contains(" Rec #: 1" & vbLf & " Name: Ann Smith" & vbLf & " User Name: ann smith" & vbLf & " Phone #: 555" & vbLf & " Details: locked out" & vbLf & " Date/Time Completed: ", text)
                       Assert.Contains(vbLf & " Completed By: bob" & vbLf & " Work Completed: reset" & vbLf, text)
                       Assert.True(text.IndexOf(" Rec #: 2") < text.IndexOf(" Rec #: 1"))
                       AddRequest("Cy Jones")
                       ' A second Report All, after ID 3 has been added, must dispose the old
                       ' Form3 and show a new default instance that includes the new request.
                       form.ReportAllToolStripMenuItem.PerformClick()
                       Assert.True(report.IsDisposed)
                       Assert.Contains(" Name: Cy Jones", MyProject.Forms.Form3.RichTextBox1.Text)
                       File.Delete(Database)
                       ' With the database gone, Report All must show exactly one box, the
                       ' database error.
                       form.ReportAllToolStripMenuItem.PerformClick()
                       Assert.StartsWith(DatabaseError, Messages.Single())
                   End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheWebSite()
        ' The opener script is placed in the working folder under the path the Help item opens.
        ' OpenerRan waits up to five seconds for its note, because it runs as a separate process.
        OpenerNotesItsRuns()
        OnUiThread(Sub() Started().HelpOtherSoftwareToolStripMenuItem.PerformClick())
        Assert.True(OpenerRan())
    End Sub
End Class
