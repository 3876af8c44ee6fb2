' Tells how many files of a label no longer exist; Details shows their paths.
Public Class FrmMsgFilesDontExist

    Private Sub cmdDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        Me.txtFilenames.Visible = True
    End Sub

End Class
