Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' Shared by both test projects: a working folder laid out as the start command lays it, a UI
''' thread of its own for each test, and the answers to the message boxes and windows that the
''' forms open.
''' </summary>
Public Module Harness
    ''' <summary>Each message box shown, as "caption: text".</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The buttons that the next message boxes are answered with; OK when empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do once with a window of the named form class when it is shown.</summary>
    Public ReadOnly WhenShown As New Dictionary(Of String, Action(Of Form))
    Public Database As String
    Public Const DatabaseError As String = " You may not have the correct permission to the database path.: An Error Occurred Reading the database file. "
    Private printMessages As Boolean

    ''' <summary>
    ''' Makes a new working folder holding c:/Password Queue/ with the shipped ini and a database
    ''' made from the shipped schema, and the ini under the code's own backslashed name.
    ''' </summary>
    Public Sub PrepareFolder()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(Harness).Assembly.Location), "database")
        Directory.CreateDirectory(Path.Combine(folder, "c:", "Password Queue"))
        File.Copy(Path.Combine(shipped, "PasswordQueue.ini"), Path.Combine(folder, "c:\Password Queue\PasswordQueue.ini"))
        Database = Path.Combine(folder, "c:", "Password Queue", "PasswordDB.mdb")
        SqliteConnection.CreateFile(Database)
        Execute(File.ReadAllText(Path.Combine(shipped, "PasswordDB.sql")))
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Execute(ByVal sql As String, ParamArray ByVal values() As Object)
        Rows(sql, values)
    End Sub

    ''' <summary>The rows that the SQL returns, its values bound to @p1, @p2, ...</summary>
    Public Function Rows(ByVal sql As String, ParamArray ByVal values() As Object) As List(Of Object())
        Dim result As New List(Of Object())
        Using connection As New SqliteConnection("Data Source=" & Database), command As New SqliteCommand(sql, connection)
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & (index + 1), values(index))
            Next
            connection.Open()
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    result.Add(row)
                End While
            End Using
        End Using
        Return result
    End Function

    Public Function AddRequest(ByVal fullName As String, Optional ByVal details As String = "", Optional ByVal lockedBy As String = "") As Long
        Execute("INSERT INTO Requested(FullName, UserName, PhoneNumber, Details, Completed, LockedByADUser) VALUES(@p1, @p2, '555', @p3, 'NO', @p4)", fullName, fullName.ToLower(), details, lockedBy)
        Return CLng(Rows("SELECT max(ID) FROM Requested")(0)(0))
    End Function

    ''' <summary>
    ''' Runs a test on a thread of its own, so that the program's default form instances are new,
    ''' and throws there what failed in it.
    ''' </summary>
    Public Sub OnUiThread(ByVal test As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         RunAnswering(test)
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' The child side of RunAsProcess: runs a scenario here and prints each message box, then
    ''' "returned" when the program has not ended.
    ''' </summary>
    Public Sub RunChild(ByVal scenario As Action)
        printMessages = True
        RunAnswering(scenario)
        Console.WriteLine("returned")
    End Sub

    ''' <summary>
    ''' Runs a scenario of this test program in a process of its own, in the working folder, for
    ''' the paths that end the program; returns what it printed and its exit code.
    ''' </summary>
    Public Function RunAsProcess(ByVal scenario As String) As String
        Using child As Process = StartProcess(scenario)
            Dim output As String = child.StandardOutput.ReadToEnd()
            child.WaitForExit()
            Return output & "exit " & child.ExitCode
        End Using
    End Function

    ''' <summary>
    ''' Checks, in processes of their own, that the program's start ends after its message when a copy
    ''' is already running, when the database is missing, and when the ini is missing (its message
    ''' box has the given caption).
    ''' </summary>
    Public Sub AssertStartEnds(ByVal iniCaption As String)
        Using first As Process = StartProcess("StayOpen")
            Try
                Assert.Equal("shown", first.StandardOutput.ReadLine())
                Assert.StartsWith("Password Queue: This application is already running." & vbLf & "exit", RunAsProcess("Start"))
            Finally
                first.Kill()
            End Try
        End Using
        File.Delete(Database)
        Dim output As String = RunAsProcess("Start")
        Assert.StartsWith(DatabaseError, output)
        Assert.DoesNotContain("returned", output)
        File.Delete("c:\Password Queue\PasswordQueue.ini")
        output = RunAsProcess("Start")
        Assert.StartsWith(iniCaption & ": An Error Occurred Reading the C:\Password Queue\PasswordQueue.ini file: ", output)
        Assert.DoesNotContain("returned", output)
    End Sub

    ''' <summary>
    ''' Starts a scenario as RunAsProcess does, under a copy of mono named after this test program,
    ''' as the start command runs the programs, so that other copies see its name.
    ''' </summary>
    Public Function StartProcess(ByVal scenario As String) As Process
        Dim tests As String = GetType(Harness).Assembly.Location
        Dim runner As String = Path.ChangeExtension(tests, Nothing)
        If Not File.Exists(runner) Then File.Copy(Process.GetCurrentProcess().MainModule.FileName, runner)
        Dim start As New ProcessStartInfo(runner, """" & tests & """ " & scenario) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Environment.CurrentDirectory}
        Return Process.Start(start)
    End Function

    ''' <summary>Lets the forms handle what is waiting for them for the given time.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 300)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub

    ''' <summary>
    ''' Puts in the working folder the opener that the start command puts there for the Help menus
    ''' (see README), as one that only notes each run in the file "opened".
    ''' </summary>
    Public Sub OpenerNotesItsRuns()
        Directory.CreateDirectory("http:")
        File.WriteAllText("http:/www.allevia.com", "#!/bin/sh" & vbLf & "echo ran >> opened" & vbLf)
        Process.Start("chmod", "+x http:/www.allevia.com").WaitForExit()
    End Sub

    Public Function OpenerRan() As Boolean
        Dim until As Date = Date.Now.AddSeconds(5)
        Do Until File.Exists("opened") OrElse Date.Now > until
            Thread.Sleep(50)
        Loop
        Return File.Exists("opened")
    End Function

    ''' <summary>Whether a tray balloon is showing.</summary>
    Public Function BalloonShown() As Boolean
        Return Application.OpenForms.Cast(Of Form)().Any(Function(form) form.Visible AndAlso form.GetType().Name = "BalloonWindow")
    End Function

    ''' <summary>Raises an event of a control or component through its own On... method.</summary>
    Public Sub Raise(ByVal target As Object, ByVal onEvent As String)
        Dim method As MethodInfo = target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing)
        method.Invoke(target, {EventArgs.Empty})
    End Sub

    Private Sub RunAnswering(ByVal test As Action)
        Messages.Clear()
        Answers.Clear()
        WhenShown.Clear()
        Using timer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Answer
            AddHandler Application.ThreadException, AddressOf Unhandled
            timer.Start()
            Try
                test()
            Finally
                RemoveHandler Application.ThreadException, AddressOf Unhandled
                ' Mono leaves a form's NotifyIcon out of its components, so it is disposed here.
                For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    For Each field As FieldInfo In form.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(member) member.FieldType Is GetType(NotifyIcon))
                        DirectCast(field.GetValue(form), NotifyIcon).Dispose()
                    Next
                    form.Dispose()
                Next
            End Try
        End Using
    End Sub

    ''' <summary>An exception that a handler left, where Windows would show it in a box.</summary>
    Private Sub Unhandled(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Messages.Add("Unhandled: " & e.Exception.Message)
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().Where(Function(shown) shown.Visible).ToList()
            Dim name As String = form.GetType().Name
            If name = "MessageBoxForm" Then
                Dim text As Object = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
                Messages.Add(form.Text & ": " & CStr(text))
                If printMessages Then Console.WriteLine(Messages.Last())
                form.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf WhenShown.ContainsKey(name) Then
                Dim action As Action(Of Form) = WhenShown(name)
                WhenShown.Remove(name)
                form.BeginInvoke(action, form)
            End If
        Next
    End Sub
End Module
