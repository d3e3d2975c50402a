Imports www.allevia.com.My

''' <summary>
''' The entry for the scenarios that the tests run as processes of their own: "Start" starts the
''' program; "StayOpen" starts it, prints "shown" and keeps it running; "ExitNoThenYes" starts it
''' and answers File > Exit with No, prints "still running", then answers it with Yes.
''' </summary>
Public Module Program
    <STAThread()>
    Public Sub Main(ByVal args() As String)
        RunChild(Sub()
                     Dim form As www.allevia.com.Form1 = MyProject.Forms.Form1
                     form.Show()
                     If args(0) = "StayOpen" Then
                         Console.WriteLine("shown")
                         Windows.Forms.Application.Run(form)
                     ElseIf args(0) = "ExitNoThenYes" Then
                         Answers.Enqueue(DialogResult.No)
                         form.ExitToolStripMenuItem.PerformClick()
                         Console.WriteLine("still running")
                         Answers.Enqueue(DialogResult.Yes)
                         form.ExitToolStripMenuItem.PerformClick()
                     End If
                 End Sub)
    End Sub
End Module
