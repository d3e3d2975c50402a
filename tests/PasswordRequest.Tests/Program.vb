Imports www.allevia.com.My

''' <summary>
''' The entry for the scenarios that the tests run as processes of their own: "Start" starts the
''' program's window; "StayOpen" starts it, prints "shown" and keeps it open.
''' </summary>
Public Module Program
    <STAThread()>
    Public Sub Main(ByVal args() As String)
        RunChild(Sub()
                     MyProject.Forms.Form1.Show()
                     If args(0) = "StayOpen" Then
                         Console.WriteLine("shown")
                         Windows.Forms.Application.Run(MyProject.Forms.Form1)
                     End If
                 End Sub)
    End Sub
End Module
