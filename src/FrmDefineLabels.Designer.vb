<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDefineLabels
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node3")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node5")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node6")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node7")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node4", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5, TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node9")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node10")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node11")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node8", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node13")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node14")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node12", New System.Windows.Forms.TreeNode() {TreeNode13, TreeNode14})
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.cmdAddChildLevel = New System.Windows.Forms.Button
        Me.cmdAddSameLevel = New System.Windows.Forms.Button
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView
        '
        Me.TreeView.CheckBoxes = True
        Me.TreeView.Location = New System.Drawing.Point(34, 178)
        Me.TreeView.Name = "TreeView"
        TreeNode1.Name = "Node1"
        TreeNode1.Text = "Node1"
        TreeNode2.Name = "Node2"
        TreeNode2.Text = "Node2"
        TreeNode3.Name = "Node3"
        TreeNode3.Text = "Node3"
        TreeNode4.Name = "Node5"
        TreeNode4.Text = "Node5"
        TreeNode5.Name = "Node6"
        TreeNode5.Text = "Node6"
        TreeNode6.Name = "Node7"
        TreeNode6.Text = "Node7"
        TreeNode7.Name = "Node4"
        TreeNode7.Text = "Node4"
        TreeNode8.ForeColor = System.Drawing.Color.Black
        TreeNode8.Name = "Node0"
        TreeNode8.Text = "Node0"
        TreeNode9.Name = "Node9"
        TreeNode9.Text = "Node9"
        TreeNode10.Name = "Node10"
        TreeNode10.Text = "Node10"
        TreeNode11.Name = "Node11"
        TreeNode11.Text = "Node11"
        TreeNode12.Name = "Node8"
        TreeNode12.Text = "Node8"
        TreeNode13.Name = "Node13"
        TreeNode13.Text = "Node13"
        TreeNode14.Name = "Node14"
        TreeNode14.Text = "Node14"
        TreeNode15.Name = "Node12"
        TreeNode15.Text = "Node12"
        Me.TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode12, TreeNode15})
        Me.TreeView.Size = New System.Drawing.Size(347, 313)
        Me.TreeView.TabIndex = 7
        '
        'cmdAddChildLevel
        '
        Me.cmdAddChildLevel.Location = New System.Drawing.Point(306, 144)
        Me.cmdAddChildLevel.Name = "cmdAddChildLevel"
        Me.cmdAddChildLevel.Size = New System.Drawing.Size(75, 28)
        Me.cmdAddChildLevel.TabIndex = 13
        Me.cmdAddChildLevel.Text = "Add Child"
        Me.cmdAddChildLevel.UseVisualStyleBackColor = True
        '
        'cmdAddSameLevel
        '
        Me.cmdAddSameLevel.Location = New System.Drawing.Point(209, 144)
        Me.cmdAddSameLevel.Name = "cmdAddSameLevel"
        Me.cmdAddSameLevel.Size = New System.Drawing.Size(75, 28)
        Me.cmdAddSameLevel.TabIndex = 12
        Me.cmdAddSameLevel.Text = "Add Same Level"
        Me.cmdAddSameLevel.UseVisualStyleBackColor = True
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(34, 118)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(347, 20)
        Me.txtLabel.TabIndex = 14
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(-227, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(927, 77)
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'FrmDefineLabels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 523)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.cmdAddChildLevel)
        Me.Controls.Add(Me.cmdAddSameLevel)
        Me.Controls.Add(Me.TreeView)
        Me.Name = "FrmDefineLabels"
        Me.Text = "FrmTest"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents cmdAddChildLevel As System.Windows.Forms.Button
    Friend WithEvents cmdAddSameLevel As System.Windows.Forms.Button
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
