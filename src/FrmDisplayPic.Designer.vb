<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDisplayPic
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdTurnAntiClockwise = New System.Windows.Forms.Button
        Me.cmdTurnClockwise = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdZoomIn = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdZoomOut = New System.Windows.Forms.Button
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdTurnAntiClockwise)
        Me.GroupBox1.Controls.Add(Me.cmdTurnClockwise)
        Me.GroupBox1.Controls.Add(Me.cmdNext)
        Me.GroupBox1.Controls.Add(Me.cmdZoomIn)
        Me.GroupBox1.Controls.Add(Me.cmdPrevious)
        Me.GroupBox1.Controls.Add(Me.cmdZoomOut)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(20, 486)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(20)
        Me.GroupBox1.Size = New System.Drawing.Size(688, 67)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmdTurnAntiClockwise
        '
        Me.cmdTurnAntiClockwise.Location = New System.Drawing.Point(456, 11)
        Me.cmdTurnAntiClockwise.Name = "cmdTurnAntiClockwise"
        Me.cmdTurnAntiClockwise.Size = New System.Drawing.Size(50, 50)
        Me.cmdTurnAntiClockwise.TabIndex = 44
        Me.cmdTurnAntiClockwise.Text = "Turn Anti Clockwise"
        Me.cmdTurnAntiClockwise.UseVisualStyleBackColor = True
        Me.cmdTurnAntiClockwise.Visible = False
        '
        'cmdTurnClockwise
        '
        Me.cmdTurnClockwise.Location = New System.Drawing.Point(404, 11)
        Me.cmdTurnClockwise.Name = "cmdTurnClockwise"
        Me.cmdTurnClockwise.Size = New System.Drawing.Size(50, 50)
        Me.cmdTurnClockwise.TabIndex = 43
        Me.cmdTurnClockwise.Text = "Turn Clockwise"
        Me.cmdTurnClockwise.UseVisualStyleBackColor = True
        Me.cmdTurnClockwise.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(352, 11)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(50, 50)
        Me.cmdNext.TabIndex = 42
        Me.cmdNext.Text = "Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdZoomIn
        '
        Me.cmdZoomIn.Location = New System.Drawing.Point(198, 11)
        Me.cmdZoomIn.Name = "cmdZoomIn"
        Me.cmdZoomIn.Size = New System.Drawing.Size(50, 50)
        Me.cmdZoomIn.TabIndex = 41
        Me.cmdZoomIn.Text = "Zoom In"
        Me.cmdZoomIn.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(301, 11)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(50, 50)
        Me.cmdPrevious.TabIndex = 40
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdZoomOut
        '
        Me.cmdZoomOut.Location = New System.Drawing.Point(250, 11)
        Me.cmdZoomOut.Name = "cmdZoomOut"
        Me.cmdZoomOut.Size = New System.Drawing.Size(50, 50)
        Me.cmdZoomOut.TabIndex = 39
        Me.cmdZoomOut.Text = "Zoom Out"
        Me.cmdZoomOut.UseVisualStyleBackColor = True
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox.ImageLocation = ""
        Me.PictureBox.Location = New System.Drawing.Point(20, 20)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(688, 458)
        Me.PictureBox.TabIndex = 37
        Me.PictureBox.TabStop = False
        '
        'FrmDisplayPic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 573)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmDisplayPic"
        Me.Padding = New System.Windows.Forms.Padding(20)
        Me.Text = "FrmDisplayPic"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTurnAntiClockwise As System.Windows.Forms.Button
    Friend WithEvents cmdTurnClockwise As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdZoomIn As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdZoomOut As System.Windows.Forms.Button
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
End Class
