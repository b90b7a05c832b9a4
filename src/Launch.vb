''' <summary>
''' Chooses what to open from the command-line arguments at load, and its button ends the
''' application.
''' </summary>
Public Class Launch
    Inherits System.Windows.Forms.Form
    Public CommandVars = Command()
    Private Sub Launch_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' An argument string with no pipe is matched whole.
        Select Case CommandVars.split("|"c)(0)
            Case "Update"
                Form1.ShowDialog()
            Case "BugReport"

        End Select


    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
        Application.Exit()

    End Sub
End Class
