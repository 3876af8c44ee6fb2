<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.FileView1 = New LogicNP.FileViewControl.FileView(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdAddAsChild = New System.Windows.Forms.Button
        Me.cmdAddChildLevel = New System.Windows.Forms.Button
        Me.cmdFindNode = New System.Windows.Forms.Button
        Me.cmdTree = New System.Windows.Forms.Button
        Me.cmdNodeCount = New System.Windows.Forms.Button
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.cmdApply = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmdViewFiles = New System.Windows.Forms.Button
        Me.PictureBoxLabel = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GBFolderViewButtons = New System.Windows.Forms.GroupBox
        Me.cmdOpenInForm = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdExpandAll = New System.Windows.Forms.Button
        Me.GBTreeViewButtons = New System.Windows.Forms.GroupBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdRename = New System.Windows.Forms.Button
        Me.cmdSearchLabelInTree = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ListViewFiles = New System.Windows.Forms.ListView
        Me.cmdBackwards = New System.Windows.Forms.Button
        Me.cmdFolderViewList = New System.Windows.Forms.Button
        Me.cmdFolderViewIcons = New System.Windows.Forms.Button
        Me.CmdMax = New System.Windows.Forms.Button
        Me.cmdMin = New System.Windows.Forms.Button
        Me.cmdFolderViewThumbnails = New System.Windows.Forms.Button
        Me.cmdFolderViewDetails = New System.Windows.Forms.Button
        Me.GBFolderViewStyle = New System.Windows.Forms.GroupBox
        Me.cmdForward = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.txtCurrentFolderPath = New System.Windows.Forms.TextBox
        Me.txtHinweis = New System.Windows.Forms.TextBox
        Me.dgLabels = New System.Windows.Forms.DataGridView
        Me.cmdDeleteTag = New System.Windows.Forms.Button
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBoxLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBFolderViewButtons.SuspendLayout()
        Me.GBTreeViewButtons.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBFolderViewStyle.SuspendLayout()
        CType(Me.dgLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FileView1
        '
        Me.FileView1.Location = New System.Drawing.Point(417, 244)
        Me.FileView1.Name = "FileView1"
        Me.FileView1.Size = New System.Drawing.Size(647, 417)
        Me.FileView1.TabIndex = 0
        Me.FileView1.Text = "FileView1"
        Me.FileView1.ViewStyle = LogicNP.FileViewControl.ViewStyles.Thumbnails
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(41, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Beschreibung"
        '
        'txtLabel
        '
        Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.Location = New System.Drawing.Point(44, 160)
        Me.txtLabel.Multiline = True
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(275, 35)
        Me.txtLabel.TabIndex = 8
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddItemToolStripMenuItem, Me.DeleteItemToolStripMenuItem, Me.EditItemToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(135, 70)
        '
        'AddItemToolStripMenuItem
        '
        Me.AddItemToolStripMenuItem.Name = "AddItemToolStripMenuItem"
        Me.AddItemToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.AddItemToolStripMenuItem.Text = "Add Item"
        '
        'DeleteItemToolStripMenuItem
        '
        Me.DeleteItemToolStripMenuItem.Name = "DeleteItemToolStripMenuItem"
        Me.DeleteItemToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DeleteItemToolStripMenuItem.Text = "Delete Item"
        '
        'EditItemToolStripMenuItem
        '
        Me.EditItemToolStripMenuItem.Name = "EditItemToolStripMenuItem"
        Me.EditItemToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.EditItemToolStripMenuItem.Text = "Edit Item"
        '
        'cmdAddAsChild
        '
        Me.cmdAddAsChild.BackColor = System.Drawing.Color.White
        Me.cmdAddAsChild.BackgroundImage = My.Resources.Resources.create1
        Me.cmdAddAsChild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdAddAsChild.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddAsChild.Location = New System.Drawing.Point(121, 202)
        Me.cmdAddAsChild.Name = "cmdAddAsChild"
        Me.cmdAddAsChild.Padding = New System.Windows.Forms.Padding(3)
        Me.cmdAddAsChild.Size = New System.Drawing.Size(45, 35)
        Me.cmdAddAsChild.TabIndex = 10
        Me.cmdAddAsChild.UseVisualStyleBackColor = False
        '
        'cmdAddChildLevel
        '
        Me.cmdAddChildLevel.Location = New System.Drawing.Point(102, 12)
        Me.cmdAddChildLevel.Name = "cmdAddChildLevel"
        Me.cmdAddChildLevel.Size = New System.Drawing.Size(75, 28)
        Me.cmdAddChildLevel.TabIndex = 11
        Me.cmdAddChildLevel.Text = "Add Child"
        Me.cmdAddChildLevel.UseVisualStyleBackColor = True
        Me.cmdAddChildLevel.Visible = False
        '
        'cmdFindNode
        '
        Me.cmdFindNode.Location = New System.Drawing.Point(530, 155)
        Me.cmdFindNode.Name = "cmdFindNode"
        Me.cmdFindNode.Size = New System.Drawing.Size(52, 49)
        Me.cmdFindNode.TabIndex = 20
        Me.cmdFindNode.Text = "Find Node"
        Me.cmdFindNode.UseVisualStyleBackColor = True
        Me.cmdFindNode.Visible = False
        '
        'cmdTree
        '
        Me.cmdTree.BackColor = System.Drawing.Color.Transparent
        Me.cmdTree.BackgroundImage = My.Resources.Resources.F5
        Me.cmdTree.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdTree.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdTree.FlatAppearance.BorderSize = 0
        Me.cmdTree.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTree.Location = New System.Drawing.Point(13, 14)
        Me.cmdTree.Name = "cmdTree"
        Me.cmdTree.Size = New System.Drawing.Size(40, 50)
        Me.cmdTree.TabIndex = 19
        Me.cmdTree.UseVisualStyleBackColor = True
        '
        'cmdNodeCount
        '
        Me.cmdNodeCount.BackgroundImage = My.Resources.Resources.dateil_nummerirung
        Me.cmdNodeCount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdNodeCount.FlatAppearance.BorderSize = 0
        Me.cmdNodeCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNodeCount.Location = New System.Drawing.Point(13, 131)
        Me.cmdNodeCount.Name = "cmdNodeCount"
        Me.cmdNodeCount.Size = New System.Drawing.Size(40, 43)
        Me.cmdNodeCount.TabIndex = 18
        Me.cmdNodeCount.UseVisualStyleBackColor = True
        '
        'TreeView
        '
        Me.TreeView.CheckBoxes = True
        Me.TreeView.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.LabelEdit = True
        Me.TreeView.Location = New System.Drawing.Point(44, 243)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.Size = New System.Drawing.Size(275, 405)
        Me.TreeView.TabIndex = 17
        '
        'cmdApply
        '
        Me.cmdApply.BackgroundImage = My.Resources.Resources.bild_left
        Me.cmdApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdApply.FlatAppearance.BorderSize = 0
        Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdApply.Location = New System.Drawing.Point(11, 296)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(55, 51)
        Me.cmdApply.TabIndex = 21
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(474, 153)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 51)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Show List"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'cmdViewFiles
        '
        Me.cmdViewFiles.BackgroundImage = My.Resources.Resources.bild_right
        Me.cmdViewFiles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdViewFiles.FlatAppearance.BorderSize = 0
        Me.cmdViewFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdViewFiles.Location = New System.Drawing.Point(11, 237)
        Me.cmdViewFiles.Name = "cmdViewFiles"
        Me.cmdViewFiles.Size = New System.Drawing.Size(50, 46)
        Me.cmdViewFiles.TabIndex = 23
        Me.cmdViewFiles.UseVisualStyleBackColor = True
        '
        'PictureBoxLabel
        '
        Me.PictureBoxLabel.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLabel.Location = New System.Drawing.Point(1070, 104)
        Me.PictureBoxLabel.Name = "PictureBoxLabel"
        Me.PictureBoxLabel.Size = New System.Drawing.Size(68, 58)
        Me.PictureBoxLabel.TabIndex = 29
        Me.PictureBoxLabel.TabStop = False
        Me.PictureBoxLabel.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Labelpicx_logo
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(36, 51)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(357, 51)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'GBFolderViewButtons
        '
        Me.GBFolderViewButtons.BackColor = System.Drawing.Color.Transparent
        Me.GBFolderViewButtons.Controls.Add(Me.cmdOpenInForm)
        Me.GBFolderViewButtons.Controls.Add(Me.cmdOpen)
        Me.GBFolderViewButtons.Controls.Add(Me.cmdBack)
        Me.GBFolderViewButtons.Location = New System.Drawing.Point(694, 667)
        Me.GBFolderViewButtons.Name = "GBFolderViewButtons"
        Me.GBFolderViewButtons.Size = New System.Drawing.Size(370, 56)
        Me.GBFolderViewButtons.TabIndex = 36
        Me.GBFolderViewButtons.TabStop = False
        '
        'cmdOpenInForm
        '
        Me.cmdOpenInForm.BackgroundImage = My.Resources.Resources.bild_fenster
        Me.cmdOpenInForm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdOpenInForm.FlatAppearance.BorderSize = 0
        Me.cmdOpenInForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpenInForm.Location = New System.Drawing.Point(315, 11)
        Me.cmdOpenInForm.Name = "cmdOpenInForm"
        Me.cmdOpenInForm.Size = New System.Drawing.Size(35, 35)
        Me.cmdOpenInForm.TabIndex = 40
        Me.cmdOpenInForm.UseVisualStyleBackColor = True
        Me.cmdOpenInForm.Visible = False
        '
        'cmdOpen
        '
        Me.cmdOpen.BackgroundImage = My.Resources.Resources.bild
        Me.cmdOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdOpen.FlatAppearance.BorderSize = 0
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpen.Location = New System.Drawing.Point(259, 11)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(35, 35)
        Me.cmdOpen.TabIndex = 39
        Me.cmdOpen.UseVisualStyleBackColor = True
        Me.cmdOpen.Visible = False
        '
        'cmdBack
        '
        Me.cmdBack.BackgroundImage = My.Resources.Resources.back
        Me.cmdBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdBack.FlatAppearance.BorderSize = 0
        Me.cmdBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBack.Location = New System.Drawing.Point(203, 11)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(35, 35)
        Me.cmdBack.TabIndex = 36
        Me.cmdBack.UseVisualStyleBackColor = True
        Me.cmdBack.Visible = False
        '
        'cmdExpandAll
        '
        Me.cmdExpandAll.BackgroundImage = My.Resources.Resources.detail
        Me.cmdExpandAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdExpandAll.FlatAppearance.BorderSize = 0
        Me.cmdExpandAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExpandAll.Location = New System.Drawing.Point(13, 187)
        Me.cmdExpandAll.Name = "cmdExpandAll"
        Me.cmdExpandAll.Size = New System.Drawing.Size(40, 37)
        Me.cmdExpandAll.TabIndex = 38
        Me.cmdExpandAll.UseVisualStyleBackColor = True
        '
        'GBTreeViewButtons
        '
        Me.GBTreeViewButtons.BackColor = System.Drawing.Color.Transparent
        Me.GBTreeViewButtons.Controls.Add(Me.cmdExpandAll)
        Me.GBTreeViewButtons.Controls.Add(Me.cmdDelete)
        Me.GBTreeViewButtons.Controls.Add(Me.PictureBox2)
        Me.GBTreeViewButtons.Controls.Add(Me.cmdViewFiles)
        Me.GBTreeViewButtons.Controls.Add(Me.cmdApply)
        Me.GBTreeViewButtons.Controls.Add(Me.cmdTree)
        Me.GBTreeViewButtons.Controls.Add(Me.cmdNodeCount)
        Me.GBTreeViewButtons.Location = New System.Drawing.Point(334, 237)
        Me.GBTreeViewButtons.Name = "GBTreeViewButtons"
        Me.GBTreeViewButtons.Size = New System.Drawing.Size(67, 424)
        Me.GBTreeViewButtons.TabIndex = 39
        Me.GBTreeViewButtons.TabStop = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackgroundImage = My.Resources.Resources.Delete1
        Me.cmdDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdDelete.FlatAppearance.BorderSize = 0
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Location = New System.Drawing.Point(13, 72)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(43, 46)
        Me.cmdDelete.TabIndex = 39
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(45, 174)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 23)
        Me.PictureBox2.TabIndex = 37
        Me.PictureBox2.TabStop = False
        '
        'cmdRename
        '
        Me.cmdRename.BackColor = System.Drawing.Color.White
        Me.cmdRename.BackgroundImage = My.Resources.Resources.renamed5
        Me.cmdRename.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdRename.FlatAppearance.BorderSize = 0
        Me.cmdRename.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRename.Location = New System.Drawing.Point(172, 202)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.Size = New System.Drawing.Size(40, 35)
        Me.cmdRename.TabIndex = 42
        Me.cmdRename.UseVisualStyleBackColor = False
        '
        'cmdSearchLabelInTree
        '
        Me.cmdSearchLabelInTree.BackColor = System.Drawing.Color.White
        Me.cmdSearchLabelInTree.BackgroundImage = My.Resources.Resources.search_481
        Me.cmdSearchLabelInTree.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSearchLabelInTree.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearchLabelInTree.Location = New System.Drawing.Point(224, 202)
        Me.cmdSearchLabelInTree.Name = "cmdSearchLabelInTree"
        Me.cmdSearchLabelInTree.Size = New System.Drawing.Size(40, 35)
        Me.cmdSearchLabelInTree.TabIndex = 41
        Me.cmdSearchLabelInTree.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(416, 152)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 51)
        Me.Button1.TabIndex = 43
        Me.Button1.Text = "Show List"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'ListViewFiles
        '
        Me.ListViewFiles.BackColor = System.Drawing.Color.White
        Me.ListViewFiles.CausesValidation = False
        Me.ListViewFiles.ForeColor = System.Drawing.Color.DimGray
        Me.ListViewFiles.Location = New System.Drawing.Point(318, 6)
        Me.ListViewFiles.Name = "ListViewFiles"
        Me.ListViewFiles.Size = New System.Drawing.Size(228, 34)
        Me.ListViewFiles.TabIndex = 24
        Me.ListViewFiles.UseCompatibleStateImageBehavior = False
        Me.ListViewFiles.View = System.Windows.Forms.View.Tile
        Me.ListViewFiles.Visible = False
        '
        'cmdBackwards
        '
        Me.cmdBackwards.BackgroundImage = My.Resources.Resources.back
        Me.cmdBackwards.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdBackwards.FlatAppearance.BorderSize = 0
        Me.cmdBackwards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBackwards.Location = New System.Drawing.Point(17, 17)
        Me.cmdBackwards.Name = "cmdBackwards"
        Me.cmdBackwards.Size = New System.Drawing.Size(35, 35)
        Me.cmdBackwards.TabIndex = 51
        Me.cmdBackwards.UseVisualStyleBackColor = True
        '
        'cmdFolderViewList
        '
        Me.cmdFolderViewList.BackgroundImage = My.Resources.Resources.liste
        Me.cmdFolderViewList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdFolderViewList.FlatAppearance.BorderSize = 0
        Me.cmdFolderViewList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolderViewList.Location = New System.Drawing.Point(255, 17)
        Me.cmdFolderViewList.Name = "cmdFolderViewList"
        Me.cmdFolderViewList.Size = New System.Drawing.Size(35, 35)
        Me.cmdFolderViewList.TabIndex = 48
        Me.cmdFolderViewList.UseVisualStyleBackColor = True
        '
        'cmdFolderViewIcons
        '
        Me.cmdFolderViewIcons.BackgroundImage = My.Resources.Resources.kacheln
        Me.cmdFolderViewIcons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdFolderViewIcons.FlatAppearance.BorderSize = 0
        Me.cmdFolderViewIcons.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolderViewIcons.Location = New System.Drawing.Point(204, 17)
        Me.cmdFolderViewIcons.Name = "cmdFolderViewIcons"
        Me.cmdFolderViewIcons.Size = New System.Drawing.Size(35, 35)
        Me.cmdFolderViewIcons.TabIndex = 47
        Me.cmdFolderViewIcons.UseVisualStyleBackColor = True
        '
        'CmdMax
        '
        Me.CmdMax.BackgroundImage = My.Resources.Resources.zoomIn
        Me.CmdMax.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CmdMax.FlatAppearance.BorderSize = 0
        Me.CmdMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdMax.Location = New System.Drawing.Point(357, 17)
        Me.CmdMax.Name = "CmdMax"
        Me.CmdMax.Size = New System.Drawing.Size(35, 35)
        Me.CmdMax.TabIndex = 50
        Me.CmdMax.UseVisualStyleBackColor = True
        '
        'cmdMin
        '
        Me.cmdMin.BackgroundImage = My.Resources.Resources.zoomOut
        Me.cmdMin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdMin.FlatAppearance.BorderSize = 0
        Me.cmdMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMin.Location = New System.Drawing.Point(408, 17)
        Me.cmdMin.Name = "cmdMin"
        Me.cmdMin.Size = New System.Drawing.Size(35, 35)
        Me.cmdMin.TabIndex = 49
        Me.cmdMin.UseVisualStyleBackColor = True
        '
        'cmdFolderViewThumbnails
        '
        Me.cmdFolderViewThumbnails.BackgroundImage = My.Resources.Resources.bild
        Me.cmdFolderViewThumbnails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdFolderViewThumbnails.FlatAppearance.BorderSize = 0
        Me.cmdFolderViewThumbnails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolderViewThumbnails.Location = New System.Drawing.Point(153, 17)
        Me.cmdFolderViewThumbnails.Name = "cmdFolderViewThumbnails"
        Me.cmdFolderViewThumbnails.Size = New System.Drawing.Size(35, 35)
        Me.cmdFolderViewThumbnails.TabIndex = 46
        Me.cmdFolderViewThumbnails.UseVisualStyleBackColor = True
        '
        'cmdFolderViewDetails
        '
        Me.cmdFolderViewDetails.BackgroundImage = My.Resources.Resources.detail
        Me.cmdFolderViewDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdFolderViewDetails.FlatAppearance.BorderSize = 0
        Me.cmdFolderViewDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolderViewDetails.Location = New System.Drawing.Point(306, 18)
        Me.cmdFolderViewDetails.Name = "cmdFolderViewDetails"
        Me.cmdFolderViewDetails.Size = New System.Drawing.Size(32, 32)
        Me.cmdFolderViewDetails.TabIndex = 45
        Me.cmdFolderViewDetails.UseVisualStyleBackColor = True
        '
        'GBFolderViewStyle
        '
        Me.GBFolderViewStyle.BackColor = System.Drawing.Color.Transparent
        Me.GBFolderViewStyle.Controls.Add(Me.cmdForward)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdUp)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdBackwards)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdFolderViewList)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdFolderViewIcons)
        Me.GBFolderViewStyle.Controls.Add(Me.CmdMax)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdMin)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdFolderViewThumbnails)
        Me.GBFolderViewStyle.Controls.Add(Me.cmdFolderViewDetails)
        Me.GBFolderViewStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GBFolderViewStyle.Location = New System.Drawing.Point(602, 145)
        Me.GBFolderViewStyle.Name = "GBFolderViewStyle"
        Me.GBFolderViewStyle.Size = New System.Drawing.Size(460, 60)
        Me.GBFolderViewStyle.TabIndex = 52
        Me.GBFolderViewStyle.TabStop = False
        '
        'cmdForward
        '
        Me.cmdForward.BackgroundImage = My.Resources.Resources.vorn
        Me.cmdForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdForward.FlatAppearance.BorderSize = 0
        Me.cmdForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdForward.Location = New System.Drawing.Point(112, 17)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(35, 35)
        Me.cmdForward.TabIndex = 52
        Me.cmdForward.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.BackgroundImage = My.Resources.Resources.UP_48
        Me.cmdUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdUp.FlatAppearance.BorderSize = 0
        Me.cmdUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUp.Location = New System.Drawing.Point(71, 17)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(35, 35)
        Me.cmdUp.TabIndex = 51
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'txtCurrentFolderPath
        '
        Me.txtCurrentFolderPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentFolderPath.Location = New System.Drawing.Point(416, 211)
        Me.txtCurrentFolderPath.Name = "txtCurrentFolderPath"
        Me.txtCurrentFolderPath.Size = New System.Drawing.Size(647, 20)
        Me.txtCurrentFolderPath.TabIndex = 53
        '
        'txtHinweis
        '
        Me.txtHinweis.Location = New System.Drawing.Point(417, 39)
        Me.txtHinweis.Multiline = True
        Me.txtHinweis.Name = "txtHinweis"
        Me.txtHinweis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHinweis.Size = New System.Drawing.Size(647, 70)
        Me.txtHinweis.TabIndex = 54
        '
        'dgLabels
        '
        Me.dgLabels.AllowUserToAddRows = False
        Me.dgLabels.AllowUserToDeleteRows = False
        Me.dgLabels.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgLabels.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgLabels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgLabels.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgLabels.Location = New System.Drawing.Point(417, 24)
        Me.dgLabels.Name = "dgLabels"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgLabels.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgLabels.Size = New System.Drawing.Size(646, 122)
        Me.dgLabels.TabIndex = 56
        '
        'cmdDeleteTag
        '
        Me.cmdDeleteTag.Location = New System.Drawing.Point(1069, 37)
        Me.cmdDeleteTag.Name = "cmdDeleteTag"
        Me.cmdDeleteTag.Size = New System.Drawing.Size(40, 40)
        Me.cmdDeleteTag.TabIndex = 57
        Me.cmdDeleteTag.Text = "Delete"
        Me.cmdDeleteTag.UseVisualStyleBackColor = True
        Me.cmdDeleteTag.Visible = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1116, 731)
        Me.Controls.Add(Me.dgLabels)
        Me.Controls.Add(Me.txtHinweis)
        Me.Controls.Add(Me.txtCurrentFolderPath)
        Me.Controls.Add(Me.cmdDeleteTag)
        Me.Controls.Add(Me.GBFolderViewStyle)
        Me.Controls.Add(Me.GBTreeViewButtons)
        Me.Controls.Add(Me.GBFolderViewButtons)
        Me.Controls.Add(Me.PictureBoxLabel)
        Me.Controls.Add(Me.FileView1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TreeView)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSearchLabelInTree)
        Me.Controls.Add(Me.cmdRename)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ListViewFiles)
        Me.Controls.Add(Me.cmdAddChildLevel)
        Me.Controls.Add(Me.cmdFindNode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAddAsChild)
        Me.DoubleBuffered = True
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pi"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBoxLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBFolderViewButtons.ResumeLayout(False)
        Me.GBTreeViewButtons.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBFolderViewStyle.ResumeLayout(False)
        CType(Me.dgLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FileView1 As LogicNP.FileViewControl.FileView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAddAsChild As System.Windows.Forms.Button
    Friend WithEvents cmdAddChildLevel As System.Windows.Forms.Button
    Friend WithEvents cmdFindNode As System.Windows.Forms.Button
    Friend WithEvents cmdTree As System.Windows.Forms.Button
    Friend WithEvents cmdNodeCount As System.Windows.Forms.Button
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdViewFiles As System.Windows.Forms.Button
    Friend WithEvents PictureBoxLabel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GBFolderViewButtons As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdOpenInForm As System.Windows.Forms.Button
    Friend WithEvents cmdExpandAll As System.Windows.Forms.Button
    Friend WithEvents GBTreeViewButtons As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSearchLabelInTree As System.Windows.Forms.Button
    Friend WithEvents cmdRename As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ListViewFiles As System.Windows.Forms.ListView
    Friend WithEvents cmdBackwards As System.Windows.Forms.Button
    Friend WithEvents cmdFolderViewList As System.Windows.Forms.Button
    Friend WithEvents cmdFolderViewIcons As System.Windows.Forms.Button
    Friend WithEvents CmdMax As System.Windows.Forms.Button
    Friend WithEvents cmdMin As System.Windows.Forms.Button
    Friend WithEvents cmdFolderViewThumbnails As System.Windows.Forms.Button
    Friend WithEvents cmdFolderViewDetails As System.Windows.Forms.Button
    Friend WithEvents GBFolderViewStyle As System.Windows.Forms.GroupBox
    Friend WithEvents txtCurrentFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents txtHinweis As System.Windows.Forms.TextBox
    Friend WithEvents dgLabels As System.Windows.Forms.DataGridView
    Friend WithEvents cmdDeleteTag As System.Windows.Forms.Button
    Friend WithEvents cmdForward As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button

End Class
