' The start: runs the trial check, and opens FrmMain only while the trial lasts. Closing FrmMain,
' or a refused check, closes this form and so ends the program.
Public Class FrmLogin
    Inherits System.Windows.Forms.Form

    Private Sub FrmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ReadUsageFromFile() Then
            My.Forms.FrmMain.ShowDialog()
        End If
        Me.Close()
    End Sub

End Class
