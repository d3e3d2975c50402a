Imports www.allevia.com
Imports www.allevia.com.My

''' <summary>
''' The jobs of Password Change - Request, through its Form1 as the program starts it, on a
''' database made from the shipped schema.
''' </summary>
Public Class RequestTests
    ''' <summary>
    ''' xUnit builds this class anew for each test, so each test gets a fresh working folder and
    ''' database.
    ''' </summary>
    Public Sub New()
        PrepareFolder()
    End Sub

    ''' <summary>The program's Form1, started as the program starts it.</summary>
    Private Shared Function Started() As Form1
        ' Unlike the queue tests, nothing is pumped after Show; the checks that follow read the
        ' controls directly.
        Dim form As Form1 = MyProject.Forms.Form1
        form.Show()
        Return form
    End Function

    ''' <summary>The program's Form1 with a request typed into its four fields.</summary>
    Private Shared Function Typed(ByVal details As String) As Form1
        ' Fixed values go into full name, user name, phone and details, so that tests can compare
        ' Fields against their joined text.
        Dim form As Form1 = Started()
        form.TextBox5.Text = "Ann Smith"
        form.TextBox6.Text = "asmith"
        form.TextBox7.Text = "x101"
        form.TextBox8.Text = details
        Return form
    End Function

    Private Shared Function Fields(ByVal form As Form1) As String
        ' The four texts are joined with no separator. A cleared form therefore compares equal to
        ' "", and one whose full name alone was emptied reads "asmithx101locked out".
        Return form.TextBox5.Text & form.TextBox6.Text & form.TextBox7.Text & form.TextBox8.Text
    End Function

    <Fact>
    Public Sub StartOpensTheWindowWithTooltipsOnTheFourFields()
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       Assert.Equal("Password Change - Request", form.Text)
                       Assert.Equal("Enter the users full name here", form.ToolTip1.GetToolTip(form.TextBox5))
                       Assert.Equal("Enter the user name of the application here", form.ToolTip1.GetToolTip(form.TextBox6))
                       Assert.Equal("Enter the users phone number or extension here", form.ToolTip1.GetToolTip(form.TextBox7))
                       Assert.Equal("Enter any details for this request here", form.ToolTip1.GetToolTip(form.TextBox8))
                       Assert.Empty(Messages)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StartEndsOnASecondCopyOrAnIniOrDatabaseThatCannotBeRead()
        AssertStartEnds("C:\Password QueuePassword\Queue.ini Error")
    End Sub

    <Fact>
    Public Sub SaveInsertsAnOpenRequestWithoutLineBreaksInItsDetails()
        OnUiThread(Sub()
                       ' The details hold a CRLF, which the saved row is expected to drop, giving
                       ' "locked outsince Monday" with Completed "NO". The four fields are cleared
                       ' afterwards.
                       Dim form As Form1 = Typed("locked out" & vbCrLf & "since Monday")
                       form.SaveToolStripButton.PerformClick()
                       Assert.Equal({"Saved: The new record has been saved."}, Messages)
                       Assert.Equal({"Ann Smith", "asmith", "x101", "locked outsince Monday", "NO"}, Rows("SELECT FullName, UserName, PhoneNumber, Details, Completed FROM Requested").Single())
                       Assert.Equal("", Fields(form))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveWithABlankFullNameSavesNothingAndGoesBackToIt()
        OnUiThread(Sub()
                       Dim form As Form1 = Typed("locked out")
                       ' Full name is blanked and focus moved away, so that the test can see the
                       ' refused save insert no row and put focus back on TextBox5.
                       form.TextBox5.Text = ""
                       form.TextBox6.Focus()
                       form.SaveToolStripButton.PerformClick()
                       Assert.Equal({"Missing Name: The Full Name field is blank. You can't save when this field is blank."}, Messages)
                       Assert.Empty(Rows("SELECT ID FROM Requested"))
                       Assert.Equal("asmithx101locked out", Fields(form))
                       Assert.Same(form.TextBox5, form.ActiveControl)
                   End Sub)
    End Sub

    <Fact>
    Public Sub NewClearsTheFourFieldsAndGoesToFullName()
        OnUiThread(Sub()
                       Dim form As Form1 = Typed("locked out")
                       ' Focus is placed on the details box first, so that ActiveControl being
                       ' TextBox5 afterwards shows that New moved it.
                       form.TextBox8.Focus()
                       form.NewToolStripButton.PerformClick()
                       Assert.Equal("", Fields(form))
                       Assert.Same(form.TextBox5, form.ActiveControl)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksAndClosesTheProgramOnlyOnYes()
        OnUiThread(Sub()
                       Dim form As Form1 = Started()
                       ' The answer No is queued before the click, and the form must survive it;
                       ' the answer Yes then disposes the form, which is checked here in the same
                       ' process.
                       Answers.Enqueue(DialogResult.No)
                       form.ExitToolStripMenuItem.PerformClick()
                       Assert.Equal({"Are you sure you want to shut down Password Change - Request?: Are you sure you want to shut down this application?"}, Messages)
                       Assert.False(form.IsDisposed)
                       Answers.Enqueue(DialogResult.Yes)
                       form.ExitToolStripMenuItem.PerformClick()
                       Assert.True(form.IsDisposed)
                   End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheWebSite()
        ' The opener is placed before the form starts; OpenerRan then waits for the note it writes
        ' when Help runs it.
        OpenerNotesItsRuns()
        OnUiThread(Sub() Started().HelpOtherSoftwareToolStripMenuItem.PerformClick())
        Assert.True(OpenerRan())
    End Sub
End Class
