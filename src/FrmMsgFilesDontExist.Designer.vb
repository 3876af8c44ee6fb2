<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMsgFilesDontExist
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFilenames = New System.Windows.Forms.TextBox
        Me.cmdDetails = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 45)
        '
        'txtFilenames
        '
        Me.txtFilenames.Location = New System.Drawing.Point(12, 96)
        Me.txtFilenames.Multiline = True
        Me.txtFilenames.Name = "txtFilenames"
        Me.txtFilenames.ReadOnly = True
        Me.txtFilenames.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFilenames.Size = New System.Drawing.Size(460, 150)
        Me.txtFilenames.Visible = False
        '
        'cmdDetails
        '
        Me.cmdDetails.Location = New System.Drawing.Point(12, 63)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Size = New System.Drawing.Size(75, 25)
        Me.cmdDetails.Text = "Details"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(397, 63)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.Text = "OK"
        '
        'FrmMsgFilesDontExist
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(484, 258)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFilenames)
        Me.Controls.Add(Me.cmdDetails)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "FrmMsgFilesDontExist"
        Me.Text = "Files not found"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFilenames As System.Windows.Forms.TextBox
    Friend WithEvents cmdDetails As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
