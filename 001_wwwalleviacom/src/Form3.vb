''' <summary>
''' On load, fills RichTextBox1 with a report of every row in the Requested table of PasswordDB.mdb,
''' which sits in the folder held in Form1.strDataPath. Rows come newest ID first. It opens a Jet
''' OLE DB connection, streams rows through a data reader and appends one labelled block per record,
''' each closed by a dashed rule. Any error closes the connection and shows a message box, and text
''' already appended stays in the box.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RichTextBox1.AppendText("")
        RichTextBox1.AppendText(Environment.NewLine & " All Records" & Environment.NewLine & Environment.NewLine)
        RichTextBox1.AppendText(Environment.NewLine & " ----------------------------------------------------------------------------------------------------------------------------------------------")


        Dim passwrd As String = "YOUR_DB_PASSWORD"
        Dim dbConnection As System.Data.OleDb.OleDbConnection = Nothing
        Try

            ' Open the database connection
            Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\PasswordDB.mdb;Jet OLEDB:Database Password= '" & passwrd & "';"

            dbConnection = New System.Data.OleDb.OleDbConnection(strConn)
            dbConnection.Open()

            ' DESC puts the highest ID first, so IDs 1, 2 and 3 print as 3, 2, 1.
            Dim dbCommand As New System.Data.OleDb.OleDbCommand("SELECT * FROM Requested ORDER BY ID DESC", dbConnection)
            Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCommand.ExecuteReader()

            Do While dbReader.Read = True
                ' Columns are looked up by name, so an unknown column name throws and is handled
                ' by the Catch. A null field prints as empty text, because DBNull.ToString returns
                ' an empty string.
                RichTextBox1.AppendText(Environment.NewLine & " Rec #: " & dbReader.Item("ID").ToString)
                RichTextBox1.AppendText(Environment.NewLine & " Name: " & dbReader.Item("FullName").ToString)
                RichTextBox1.AppendText(Environment.NewLine & " User Name: " & dbReader.Item("UserName").ToString)
                RichTextBox1.AppendText(Environment.NewLine & " Phone #: " & dbReader.Item("PhoneNumber").ToString)
                RichTextBox1.AppendText(Environment.NewLine & " Details: " & dbReader.Item("Details").ToString)

                ' The same CompletedTime string is formatted twice, first as a date and then as a
                ' time, and the two are joined by two spaces.
                RichTextBox1.AppendText(Environment.NewLine & " Date/Time Completed: " & Format(dbReader.Item("CompletedTime").ToString, "Short Date") & "  " & Format(dbReader.Item("CompletedTime").ToString, "Short Time"))
                RichTextBox1.AppendText(Environment.NewLine & " Completed By: " & dbReader.Item("CompletedByADUser").ToString)
                RichTextBox1.AppendText(Environment.NewLine & " Work Completed: " & dbReader.Item("WorkCompleted").ToString)

                RichTextBox1.AppendText(Environment.NewLine & "")
                RichTextBox1.AppendText(Environment.NewLine & " ----------------------------------------------------------------------------------------------------------------------------------------------")

            Loop
            dbConnection.Close()
        Catch ex As Exception
            ' dbConnection is still Nothing if the connection string or constructor failed, so it
            ' is checked before Close.
            If dbConnection IsNot Nothing Then dbConnection.Close()
            ' The second argument is the message box caption.
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
        End Try

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub
End Class
