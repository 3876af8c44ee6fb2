' One short test a job of the program, then the rules that the jobs rest on.
Public Class Tests

    ''' <summary>
    ''' Resets InstallationDate to its not-installed marker and saves it, so the first
    ''' ReadUsageFromFile acts as a first run whatever earlier runs stored.
    ''' </summary>
    Public Shared Sub Job01_StartWithTrialCheck()
        My.Settings.InstallationDate = "01.01.1980"
        My.Settings.Save()
        Check(ReadUsageFromFile(), "a first run passes")
        ' OnShutdown is not public; invoking it raises My.Application's Shutdown event, and Reload
        ' then reads the stored settings back, so the check shows the date reached storage and not
        ' only memory.
        CallHidden(My.Application, "OnShutdown")
        My.Settings.Reload()
        Check(CDate(My.Settings.InstallationDate) = Today, "first run stores today, kept after the program ends")
        Check(Saw("noch 30 Tage"), "days-left message")
        ' Thirty-one days back is one past the 30-day trial, so FrmLogin's Load must refuse; Said
        ' is cleared so that only this login's messages are checked.
        My.Settings.InstallationDate = CStr(Today.AddDays(-31))
        Said.Clear()
        Dim login As New FrmLogin
        login.Show()
        Pump()
        Check(Saw("mehr als 30"), "refusal shown")
        Check(Not Application.OpenForms.OfType(Of FrmMain)().Any(), "FrmMain stays closed")
        My.Settings.InstallationDate = CStr(Today.AddDays(-1))
        Said.Clear()
        login = New FrmLogin
        login.Show()
        ' A longer pump: the timer must answer the days-left box and then find the modal FrmMain
        ' and close it, so Said holds exactly those two entries.
        Pump(600)
        Check(Said.Count = 2 AndAlso Said(1).StartsWith("FrmMain"), "FrmMain opened within the trial")
    End Sub

    ''' <summary>
    ''' The boundary with the default TotalDaysToUse of 30: installed 30 days ago still passes, 31
    ''' days ago refuses.
    ''' </summary>
    Public Shared Sub Trial_LastDayPassesAndTheNextRefuses()
        My.Settings.InstallationDate = CStr(Today.AddDays(-30))
        Check(ReadUsageFromFile(), "day 30 passes")
        My.Settings.InstallationDate = CStr(Today.AddDays(-31))
        Check(Not ReadUsageFromFile(), "day 31 refuses")
    End Sub

    Public Shared Sub Job02_OpenMainWindow()
        ' Closing disposes the form, so the next ShownMain gets a new FrmMain from My.Forms, whose
        ' loading must read the row inserted in between.
        ShownMain().Close()
        cmd.Connection = conn
        ' ParentID -1 marks a top-level label, the same test that the node count in Job07 uses.
        cmd.CommandText = "insert into Node(Label, nLevel, nIndex, nParentLevel, ParentID) values ('Stored', 0, 0, -1, -1)"
        cmd.ExecuteNonQuery()
        Dim f As FrmMain = ShownMain()
        Check(conn.State = ConnectionState.Open, "connection open")
        Check(findNodeInDirectChildrenOnlyWithText("Stored", f.TreeView) IsNot Nothing, "tree filled from Node")
        Check(f.FileView1.CurrentFolder = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "folder view filled")
    End Sub

    Public Shared Sub Job03_AddLabel()
        Dim top As TreeNode = AddLabel("Animals", Nothing)
        Dim child As TreeNode = AddLabel("Cats", top)
        ' Tag holds the row's ID as text, so it goes straight into the SQL and compares with
        ' ParentID as a string.
        Dim row As DataRow = Rows("select * from Node where ID = " & child.Tag)(0)
        Check(row("Label") = "Cats" And row("ParentID").ToString() = top.Tag, "child row with its parent")
        Check(row("Komplettpfad") = "Animals -> Cats", "Komplettpfad of a nested label")
    End Sub

    Public Shared Sub AddLabel_RefusesEmptyTextAndASiblingsLabel()
        Dim top As TreeNode = AddLabel("Plants", Nothing)
        AddLabel("Trees", top)
        ' A second Trees under the same parent must be refused with a message, and a text of only
        ' spaces counts as empty.
        AddLabel("Trees", top)
        Check(Saw("already a node with label Trees"), "same label among siblings refused")
        AddLabel("   ", top)
        Check(Saw("Bitte geben Sie eine Beschreibung"), "empty text refused")
        ' No other test adds a label named Trees, so one row over the whole table shows that
        ' neither refusal wrote anything.
        Check(Rows("select * from Node where Label = 'Trees'").Count = 1, "one row only")
    End Sub

    Public Shared Sub Job04_RenameLabel()
        Dim f As FrmMain = ShownMain()
        Dim node As TreeNode = AddLabel("Colours", Nothing)
        f.TreeView.SelectedNode = node
        f.txtLabel.Text = "Colors"
        Answers.Enqueue("Yes")
        f.cmdRename.PerformClick()
        Check(node.Text = "Colors", "renamed in the tree")
        ' The row is read back, so the database must change as well as the node.
        Check(Rows("select Label from Node where ID = " & node.Tag)(0)(0) = "Colors", "renamed in the database")
    End Sub

    Public Shared Sub Job05_DeleteLabel()
        Dim f As FrmMain = ShownMain()
        Dim top As TreeNode = AddLabel("Cars", Nothing)
        AddLabel("Vans", top)
        Dim id As String = top.Tag
        f.TreeView.SelectedNode = top
        ' Two Yes answers for the delete's two questions, one of which gives the number of nodes
        ' under the label; the child Vans makes that at least one.
        Answers.Enqueue("Yes")
        Answers.Enqueue("Yes")
        f.cmdDelete.PerformClick()
        Check(Saw("hat mindestens 1 Knoten"), "count of the nodes under it")
        Check(Rows("select * from Node where ID = " & id).Count = 0, "row gone")
        Check(findNodeInDirectChildrenOnlyWithText("Cars", f.TreeView) Is Nothing, "tree reloaded")
    End Sub

    Public Shared Sub Job06_FindLabels()
        Dim f As FrmMain = ShownMain()
        Dim node As TreeNode = AddLabel("Searchable", Nothing)
        ' The search matches part of a label: "chab" lies inside "Searchable".
        f.txtLabel.Text = "chab"
        f.cmdSearchLabelInTree.PerformClick()
        Check(node.BackColor = Color.Yellow, "match highlighted")
        f.TreeView.SelectedNode = node
        Check(node.BackColor = Color.Gray, "selection gray")
        ' Searching again marks the node yellow once more, so the last check shows that selecting
        ' another node turns it white rather than leaving it yellow or gray.
        f.cmdSearchLabelInTree.PerformClick()
        f.TreeView.SelectedNode = node.PrevNode
        Check(node.BackColor = Color.White, "highlight cleared by the next selection")
    End Sub

    Public Shared Sub Job07_TreeTools()
        Dim f As FrmMain = ShownMain()
        Dim deeper As TreeNode = AddLabel("Deeper", AddLabel("Deep", AddLabel("Tools", Nothing)))
        ' Collapsing first makes the expand button's effect visible on the three-level branch
        ' Tools, Deep, Deeper.
        f.TreeView.CollapseAll()
        f.cmdExpandAll.PerformClick()
        Check(findNodeInDirectChildrenOnlyWithText("Tools", f.TreeView).IsExpanded, "all expanded")
        f.cmdTree.PerformClick()
        Check(findNodeInTree(f.TreeView, deeper.Tag) IsNot Nothing, "reloaded down to the deepest level")
        f.TreeView.SelectedNode = Nothing
        f.cmdNodeCount.PerformClick()
        ' The expected count is the rows shown in the tree: top-level rows and rows whose parent
        ' exists. With 5 rows of which one has ParentID 99999, as CompletePath_MarksABrokenParent
        ' inserts, the message must say 4.
        Check(Said(Said.Count - 1) = "The tree has " & Rows("select * from Node where ParentID = -1 or ParentID in (select ID from Node)").Count & " nodes in total.", "node count shown")
    End Sub

    Public Shared Sub Job08_ApplyLabel()
        Dim f As FrmMain = ShownMain()
        Dim label As TreeNode = AddLabel("Applied", Nothing)
        Dim folder As String = MakeFolder()
        f.FileView1.CurrentFolder = folder
        For Each item As ListViewItem In f.FileView1.Items
            ' Only the folder sub and a.txt are selected, not b.png.
            item.Selected = (item.Text = "sub" Or item.Text = "a.txt")
        Next
        f.TreeView.SelectedNode = label
        f.cmdApply.PerformClick()
        ' Two links, a.txt and c.txt inside sub, so applying a label to a folder labels the files
        ' within it.
        Check(Rows("select filepath from FileNode inner join File on FileNode.fileID = File.ID where nodeID = " & label.Tag).Count = 2, "the file and the folder's file linked")
        Check(Saw(IO.Path.Combine(folder, "sub")) And Saw("successfully tagged"), "reported")
    End Sub

    Public Shared Sub Apply_ToAFileOfTheLabelsList()
        Dim f As FrmMain = ListedPicture("Listed")
        Dim other As TreeNode = AddLabel("Relabelled", Nothing)
        f.TreeView.SelectedNode = other
        f.cmdApply.PerformClick()
        ' ListedPicture leaves b.png selected in the label's file list; applying another label
        ' while that list shows must link just that file.
        Check(Rows("select * from FileNode where nodeID = " & other.Tag).Count = 1, "the listed file linked to the other label")
    End Sub

    Public Shared Sub Job09_ViewFilesOfALabel()
        Dim f As FrmMain = ShownMain()
        Dim label As TreeNode = AddLabel("Viewed", Nothing)
        Dim folder As String = MakeFolder()
        ' The whole folder is labelled, including c.txt in sub, and c.txt is then deleted, so two
        ' of the three linked files still exist.
        applyLabelsToFolder(folder, label.Tag)
        IO.File.Delete(IO.Path.Combine(folder, "sub", "c.txt"))
        f.TreeView.SelectedNode = label
        Answers.Enqueue("Yes")
        f.cmdViewFiles.PerformClick()
        Check(f.ListViewFiles.Visible And f.ListViewFiles.Items.Count = 2, "the label's files listed")
        Check(f.ListViewFiles.LargeImageList.Images.Count = 2, "with thumbnails")
        ' The timer records FrmMsgFilesDontExist together with its file list, so the deleted
        ' file's path must appear there.
        Check(Saw("FrmMsgFilesDontExist: " & IO.Path.Combine(folder, "sub", "c.txt")), "missing file reported")
        ' Back from the list to the folder view, where the next test expects to start.
        f.cmdBack.PerformClick()
    End Sub

    Public Shared Sub Job10_PreviewAndBack()
        Dim f As FrmMain = ListedPicture("Previewed")
        Check(f.ClientRectangle.Contains(f.GBFolderViewButtons.Bounds), "buttons inside the window")
        f.cmdOpen.PerformClick()
        Check(f.PictureBoxLabel.Visible And f.PictureBoxLabel.Image IsNot Nothing, "picture shown")
        ' Back steps one view at a time: preview to list, then list to folder view.
        f.cmdBack.PerformClick()
        Check(f.ListViewFiles.Visible, "back to the list")
        f.cmdBack.PerformClick()
        Check(f.FileView1.Visible And Not f.ListViewFiles.Visible, "back to the folder view")
    End Sub

    Public Shared Sub Job11_PictureWindow()
        Dim f As FrmMain = ListedPicture("Pictured")
        f.cmdOpenInForm.PerformClick()
        Dim pic As FrmDisplayPic = Application.OpenForms.OfType(Of FrmDisplayPic)().Last()
        Dim box As PictureBox = pic.PictureBox
        Dim width As Integer = box.Image.Width
        pic.cmdZoomIn.PerformClick()
        Check(box.Image.Width > width, "zoomed in")
        ' The turn buttons are hidden in the designer: their handlers are called as a click would.
        CallHidden(pic, "cmdTurnClockwise_Click", Nothing, Nothing)
        Dim turned As Bitmap = box.Image
        ' MakeFolder's picture is 40 by 20 with red only in its top-left quarter; turned
        ' clockwise, that quarter moves to the top right, so the pixel three quarters across and a
        ' quarter down must be red.
        Check(turned.GetPixel(turned.Width * 3 / 4, turned.Height / 4).R > 200, "turned clockwise: the red corner at the top right")
        CallHidden(pic, "cmdTurnAntiClockwise_Click", Nothing, Nothing)
        turned = box.Image
        Check(turned.GetPixel(turned.Width / 4, turned.Height / 4).R > 200, "turned anticlockwise: the red corner back at the top left")
        ' ListedPicture linked b.png and then a.txt, so Next moves to the text file, shown with a
        ' 64-pixel-wide placeholder in imgOriginal; Previous brings back the 40-pixel picture.
        pic.cmdNext.PerformClick()
        Check(box.Image IsNot Nothing And f.imgOriginal.Width = 64, "next: the text file shown with the placeholder")
        pic.cmdPrevious.PerformClick()
        Check(f.imgOriginal.Width = 40, "previous: the picture again")
        Dim shown As Integer = box.Image.Width
        pic.cmdZoomIn.PerformClick()
        ' The zoom starts from the width now shown, so a shown width of 40 must become CInt(40 ×
        ' 1.25) = 50.
        Check(box.Image.Width = CInt(shown * 1.25F), "zoomed from the size shown after a step")
        pic.Close()
        f.cmdBack.PerformClick()
    End Sub

    Public Shared Sub Job12_LabelsOfOneFile()
        Dim f As FrmMain = ShownMain()
        ' Tagged lies under Files, so its full path is Files -> Tagged.
        Dim label As TreeNode = AddLabel("Tagged", AddLabel("Files", Nothing))
        Dim folder As String = MakeFolder()
        applyLabelsToFile(IO.Path.Combine(folder, "a.txt"), label.Tag)
        f.FileView1.CurrentFolder = folder
        f.FileView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "a.txt").Selected = True
        Check(f.txtCurrentFolderPath.Text = IO.Path.Combine(folder, "a.txt"), "path shown")
        Check(f.dgLabels.Rows.Count = 1 AndAlso f.dgLabels.Rows(0).Cells("Komplettpfad").Value = "Files -> Tagged", "labels listed")
        f.dgLabels.CurrentCell = f.dgLabels.Rows(0).Cells("Label")
        Answers.Enqueue("Yes")
        ' The delete button is hidden, so its handler is called directly; it acts on the grid's
        ' current row, and Yes answers its question.
        CallHidden(f, "cmdDeleteTag_Click", Nothing, Nothing)
        Check(f.dgLabels.Rows.Count = 0, "link removed")
        ListedPicture("Listed twice")
        ' The list of the second label holds b.png and a.txt, whose text is the full path; a.txt
        ' also gets Tagged, so it has two labels.
        applyLabelsToFile(f.ListViewFiles.Items(1).Text, label.Tag)
        f.ListViewFiles.Items(0).Selected = False
        f.ListViewFiles.Items(1).Selected = True
        f.dgLabels.CurrentCell = f.dgLabels.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("Label").Value = "Listed twice").Cells("Label")
        Answers.Enqueue("Yes")
        CallHidden(f, "cmdDeleteTag_Click", Nothing, Nothing)
        ' Removing the Listed twice link must reload the selected file's labels, leaving only
        ' Files -> Tagged.
        Check(f.dgLabels.Rows.Count = 1 AndAlso f.dgLabels.Rows(0).Cells("Komplettpfad").Value = "Files -> Tagged", "the selected file's labels reloaded")
    End Sub

    Public Shared Sub Job13_BrowseFolders()
        Dim f As FrmMain = ShownMain()
        Dim folder As String = MakeFolder()
        f.FileView1.CurrentFolder = folder
        Dim item As ListViewItem = f.FileView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "sub")
        item.Selected = True
        ' OnDoubleClick is protected, so it is invoked as a double-click would; the stub opens the
        ' one selected folder.
        CallHidden(f.FileView1, "OnDoubleClick", EventArgs.Empty)
        Check(f.FileView1.CurrentFolder = IO.Path.Combine(folder, "sub"), "folder opened")
        f.cmdBackwards.PerformClick()
        Check(f.FileView1.CurrentFolder = folder, "history back")
        f.cmdForward.PerformClick()
        Check(f.FileView1.CurrentFolder = IO.Path.Combine(folder, "sub"), "history forward")
        f.cmdUp.PerformClick()
        Check(f.txtCurrentFolderPath.Text = folder, "up")
    End Sub

    Public Shared Sub FolderHistory_ShiftsAtItsLimit()
        Dim f As FrmMain = ShownMain()
        Dim folder As String = MakeFolder()
        ' Twelve folders, d0 to d11, are opened in turn after the start folder.
        For i As Integer = 0 To 11
            IO.Directory.CreateDirectory(IO.Path.Combine(folder, "d" & i))
            f.FileView1.CurrentFolder = IO.Path.Combine(folder, "d" & i)
        Next
        For i As Integer = 1 To 10
            f.cmdBackwards.PerformClick()
        Next
        ' Ten steps back from d11 reach d1, and an eleventh stays there, so the history holds
        ' eleven folders, d1 to d11, and d0 and the start folder are dropped.
        Check(f.FileView1.CurrentFolder = IO.Path.Combine(folder, "d1"), "the oldest dropped, ten steps back")
        f.cmdBackwards.PerformClick()
        Check(f.FileView1.CurrentFolder = IO.Path.Combine(folder, "d1"), "no step past the start")
    End Sub

    Public Shared Sub Job14_FolderViewLook()
        Dim f As FrmMain = ShownMain()
        f.cmdFolderViewDetails.PerformClick()
        Check(f.FileView1.View = View.Details, "details")
        f.cmdFolderViewList.PerformClick()
        Check(f.FileView1.View = View.List, "list")
        f.cmdFolderViewThumbnails.PerformClick()
        ' Starting at 48: Max doubles it to 96, two Mins halve it to 48 and then 24, and a third
        ' would give 12, under 20, so it stays 24.
        f.FileView1.ThumbnailSize = New Size(48, 48)
        f.CmdMax.PerformClick()
        Check(f.FileView1.ThumbnailSize.Width = 96, "doubled")
        f.cmdMin.PerformClick()
        f.cmdMin.PerformClick()
        Check(f.FileView1.ThumbnailSize.Width = 24, "halved")
        f.cmdMin.PerformClick()
        Check(f.FileView1.ThumbnailSize.Width = 24, "not below 20")
    End Sub

    Public Shared Sub Job15_Hints()
        Dim f As FrmMain = ShownMain()
        ' OnMouseHover and OnMouseLeave are protected, so they are invoked directly as the mouse
        ' would.
        CallHidden(f.cmdTree, "OnMouseHover", EventArgs.Empty)
        Check(f.txtHinweis.Text = "Refresh", "hint shown")
        CallHidden(f.cmdTree, "OnMouseLeave", EventArgs.Empty)
        Check(f.txtHinweis.Text = "", "hint cleared")
    End Sub

    Public Shared Sub CompletePath_MarksABrokenParent()
        ShownMain()
        ' ParentID 99999 is assumed to match no row, so this label's parent cannot be found.
        cmd.CommandText = "insert into Node(Label, nLevel, nIndex, nParentLevel, ParentID) values ('Orphan', 1, 0, 0, 99999)"
        cmd.ExecuteNonQuery()
        ' The highest ID is taken as the row just inserted; its path must begin with the marker
        ' [Gebrochen] in place of the missing parent.
        Check(findNodeCompletePathWithID(Rows("select max(ID) from Node")(0)(0)) = "[Gebrochen] -> Orphan", "broken path marked")
    End Sub

End Class
