' Main window that links a folder browser to a label tree stored in a database. The user selects
' files or folders in FileView1, or in the label result list ListViewFiles, picks a TreeView node
' and applies it; the node's Tag, which holds the database node ID, goes to applyLabelsToFolder or
' applyLabelsToFile. Viewing a label fills ListViewFiles, which is laid over FileView1, and
' double-click or cmdOpen lays PictureBoxLabel over that for a preview; cmdBack walks those layers
' back. Selecting a single item fills dgLabels with that file's labels, and cmdDeleteTag removes
' one file-label link. All queries share sqlStr, da, ds and cmd, and a fixed-size path array with
' a pointer gives back and forward folder history.
Imports LogicNP.FileViewControl

''' <summary>
''' Which layer is showing is read from control visibility: methods test ListViewFiles against
''' FileView1 to decide which selection to act on, so every layer change sets both.
''' </summary>
Public Class FrmMain

    ''' <summary>
    ''' Zero means not yet computed. fillListView sets it once to five times the image list size,
    ''' and only while that stays below 256; for example, 32 gives 160.
    ''' </summary>
    Dim defaultImgHeight As Integer = 0
    Dim defaultImgWidth As Integer = 0
    Dim connStr As String
    ''' <summary>
    ''' Working size for MyImgList in fillListView. Each call starts it from the current ImageSize,
    ''' so an enlargement made earlier carries over.
    ''' </summary>
    Dim sz As Size

    ''' <summary>
    ''' Full-size image that cmdOpenInForm_Click loads before scaling a copy into the separate
    ''' display form.
    ''' </summary>
    Public imgOriginal As Image
    ''' <summary>
    ''' Updated on every tree selection.
    ''' </summary>
    Public lastNodeInFocus As TreeNode
    'handle directory navigation
    Dim directoryPathsHistoryLimit As Integer = 10
    ''' <summary>
    ''' The upper bound is the limit, so the array has 11 slots (0 to 10). Slots after the pointer
    ''' hold "" once FileView1_AfterFill has run.
    ''' </summary>
    Dim directoryPaths(Me.directoryPathsHistoryLimit) As String
    ''' <summary>
    ''' Index of the current folder in directoryPaths. FileView1_AfterFill clamps it to 0 through
    ''' directoryPathsHistoryLimit.
    ''' </summary>
    Dim directoryPathsPointer As Integer = 0
    ''' <summary>
    ''' Set by the back and forward buttons just before they change CurrentFolder, so the next
    ''' AfterFill does not record that jump as new navigation.
    ''' </summary>
    Dim ForwardButtonPressed, backwardButtonPressed As Boolean


    ''' <summary>
    ''' Sets tooltips, prepares the connection and adapter if needed, loads the label tree, halves
    ''' the thumbnail size (for example 96x96 becomes 48x48) and shrinks label grid rows.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setTooltips()

        ' openConnection, makeNewDataAdapter and initialize run only when the connection is not
        ' yet open, and in that order, because the adapter and tree loading depend on the open
        ' connection.
        If conn.State <> ConnectionState.Open Then
            openConnection()
            makeNewDataAdapter()
            initialize()

        End If
        ' Runs whether or not the setup block above ran.
        populateTree(Me.TreeView)

        Dim sz2 As Size
        Dim intHeight As Integer = Me.FileView1.ThumbnailSize.Height
        Dim intWidth As Integer = Me.FileView1.ThumbnailSize.Width

        ' The / operator gives a Double, which is converted back to Integer on assignment.
        sz2.Height = intHeight / 2
        sz2.Width = intWidth / 2

        Me.FileView1.ThumbnailSize = sz2

        ' The scaled value is rounded to an Integer; for example, a 22-pixel row becomes 18.
        Me.dgLabels.RowTemplate.Height *= 0.8
        Me.dgLabels.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill


    End Sub


#Region "Tree Events"

    ''' <summary>
    ''' Rebuilds the tree from the database. The existing nodes are cleared first so the view shows
    ''' only what populateTree adds.
    ''' </summary>
    Private Sub cmdTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTree.Click

        Me.TreeView.Nodes.Clear()

        populateTree(Me.TreeView)

    End Sub


    ''' <summary>
    ''' With no selection, findNodeCountInTree gives the whole tree count. With a selection,
    ''' Nodes.Count counts only that node's direct children, not deeper levels.
    ''' </summary>
    Private Sub cmdNodeCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNodeCount.Click

        If (Me.TreeView.SelectedNode Is Nothing) Then
            MsgBox("The tree has " & findNodeCountInTree(Me.TreeView) & " nodes in total.")
        Else
            MsgBox("The selected node has " & Me.TreeView.SelectedNode.Nodes.Count & " sub-nodes")
        End If

    End Sub


    ''' <summary>
    ''' Shows only the top-level node count. The button is created hidden in the designer.
    ''' </summary>
    Private Sub cmdFindNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindNode.Click

        MsgBox(Me.TreeView.Nodes.Count)

    End Sub

    ''' <summary>
    ''' Builds a bitmap of the requested size for a path. A path starting with "::" gets the
    ''' placeholder picture from the config folder under the startup path, because it has no file to
    ''' take an associated icon from. Any other path gets its shell-associated icon, stretched. The
    ''' loaded placeholder is also left in the shared myImg.
    ''' </summary>
    Function GetIconAsImageFromFile(ByVal FilePath As String, ByVal _
            IconWidth As Integer, ByVal IconHeight As Integer) As Image
        Dim bmp As Bitmap
        If FilePath Like "::*" Then
            Dim converter As New IconConverter
            myImg = Image.FromFile(Replace(Application.StartupPath & _
                         "\config\notImage.jpg", "\", IO.Path.DirectorySeparatorChar))
            bmp = New Bitmap(myImg, IconWidth, IconHeight)

            Return bmp
        Else
            Dim Icn As Icon = Icon.ExtractAssociatedIcon(FilePath)
            bmp = New Bitmap(Icn.ToBitmap, IconWidth, IconHeight)
            Return bmp
        End If
    End Function


    ''' <summary>
    ''' Tags every selected item with the selected tree node's ID. It first lists the selected "::"
    ''' items in a warning, then makes a second pass that applies the label: folders through
    ''' applyLabelsToFolder and files through applyLabelsToFile. An item that neither
    ''' IsFolderNotFile nor IsFileNotFolder accepts is skipped without a message.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        Dim item As ListItem
        Dim filename As String
        Dim myEnum As IEnumerator
        Dim filenames, specialFolderNames As String
        Dim checkedIDsArray As New List(Of Integer)
        Dim tmpInt As Integer
        Dim pathName As String


        Dim counter, checkedCount, treeNodeCount As Integer
        ' The selection source is chosen by the visible layer. If neither arrangement holds, for
        ' example while the picture preview is up, the method returns without doing anything.
        If (Me.ListViewFiles.Visible = True And Me.FileView1.Visible = False) Then

            If (Me.ListViewFiles.SelectedItems.Count = 0) Then
                MsgBox("Bitte selektieren Sie die dateien die Sie beschreiben möchten.", MsgBoxStyle.Exclamation)
                Return

            End If

            ' In the label result list, an item's Text is the full file path that fillListView
            ' added.
            pathName = Me.ListViewFiles.SelectedItems(0).Text
            If (Me.TreeView.SelectedNode Is Nothing) Then
                MsgBox("Please select the Label you want to apply", MsgBoxStyle.Exclamation)
                Return
            End If

            treeNodeCount = findNodeCountInTree(Me.TreeView)
            checkedCount = findCheckedCountAndPopulateArrayWithCheckedIDsInTree(Me.TreeView, checkedIDsArray)

            counter = Me.ListViewFiles.SelectedItems.Count()

            For tmpInt = 0 To counter - 1
                pathName = Me.ListViewFiles.SelectedItems(tmpInt).Text
                If (pathName Like "::*") Then
                    specialFolderNames = specialFolderNames & vbTab & pathName & vbCrLf
                End If
            Next

            ' Len of Nothing is 0 in VB, so when no "::" item was found the warning is not shown.
            If (Len(Trim(specialFolderNames)) <> 0) Then
                MsgBox("Special Folders : " & vbCrLf & specialFolderNames & vbCrLf & "cannot be tagged")
            End If

            For tmpInt = 0 To counter - 1
                pathName = Me.ListViewFiles.SelectedItems(tmpInt).Text
                ' Only non-"::" paths are added to the success report, but every path still goes
                ' through the folder and file checks below.
                If (Not pathName Like "::*") Then
                    filenames = filenames & vbTab & pathName & vbCrLf
                End If
                If (IsFolderNotFile(pathName)) Then
                    ' The same single node ID from the selected node's Tag is passed for every
                    ' item.
                    applyLabelsToFolder(pathName, Me.TreeView.SelectedNode.Tag)
                ElseIf (IsFileNotFolder(pathName)) Then
                    applyLabelsToFile(pathName, Me.TreeView.SelectedNode.Tag)
                End If


            Next

            ' The report is built by concatenation, so an empty filenames simply adds nothing.
            MsgBox("The following Files/Folders (and all their contents) were successfully tagged with the selected label(s)" & filenames)


        ElseIf ((Me.FileView1.Visible = True And Me.ListViewFiles.Visible = False)) Then

            If (Me.FileView1.SelectedCount = 0) Then
                MsgBox("Bitte selektieren Sie die dateien die Sie beschreiben möchten.", MsgBoxStyle.Exclamation)
                Return

            ElseIf (Me.TreeView.SelectedNode Is Nothing) Then
                MsgBox("Please select the Label you want to apply", MsgBoxStyle.Exclamation)
                Return
            End If


            checkedCount = findNoOfCheckedLabels(Me.TreeView)
            ' The enumerator is driven by SelectedCount rather than by MoveNext's result. Each
            ' MoveNext must come before Current is read.
            myEnum = Me.FileView1.SelectedItems.GetEnumerator
            myEnum.Reset()

            For counter = 1 To Me.FileView1.SelectedCount
                myEnum.MoveNext()
                item = DirectCast(myEnum.Current, ListItem)
                filename = item.DisplayName
                pathName = item.Path
                If (pathName Like "::*") Then
                    specialFolderNames = specialFolderNames & vbTab & filename & vbCrLf
                End If

            Next
            If (Len(Trim(specialFolderNames)) <> 0) Then
                MsgBox("Special Folders : " & vbCrLf & specialFolderNames & vbCrLf & "cannot be tagged")
            End If
            ' Reset rewinds to the first selected item so the applying pass sees the same items as
            ' the warning pass.
            myEnum.Reset()
            For counter = 1 To Me.FileView1.SelectedCount
                myEnum.MoveNext()
                item = DirectCast(myEnum.Current, ListItem)
                filename = item.DisplayName
                pathName = item.Path
                If (Not pathName Like "::*") Then
                    filenames = filenames & vbTab & pathName & vbCrLf
                End If
                If (IsFolderNotFile(pathName)) Then
                    applyLabelsToFolder(pathName, Me.TreeView.SelectedNode.Tag)
                ElseIf (IsFileNotFolder(pathName)) Then
                    applyLabelsToFile(pathName, Me.TreeView.SelectedNode.Tag)
                End If

            Next

            MsgBox("The following Files/Folders (and all their contents) were successfully tagged with the selected label(s)" & filenames)
        Else
            Return
        End If

    End Sub


    ''' <summary>
    ''' Shows every file linked to the selected label. ListViewFiles takes FileView1's size and
    ''' position so it covers the folder view exactly, and the folder-view style buttons are hidden
    ''' while it shows.
    ''' </summary>
    Private Sub cmdViewFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewFiles.Click

        Dim nodeID, counter As Integer

        If Me.TreeView.SelectedNode Is Nothing Then
            MsgBox("Please select a node from the labels tree", MsgBoxStyle.Exclamation)
            Return
        End If


        'if list view is visible, all folderView controls will be invisible
        Me.ListViewFiles.Visible = True
        Me.FileView1.Visible = False
        Me.GBFolderViewStyle.Visible = False

        Me.txtCurrentFolderPath.Text = ""

        Me.cmdBack.Visible = True
        Me.cmdOpen.Visible = True
        Me.cmdOpenInForm.Visible = True

        Me.ListViewFiles.Size = Me.FileView1.Size
        Me.ListViewFiles.Top = Me.FileView1.Top
        Me.ListViewFiles.Left = Me.FileView1.Left

        ' The Tag holds the node's database ID and is concatenated into the query below.
        nodeID = Me.TreeView.SelectedNode.Tag

        'make query to get all paths of Labels pointing to same node
        sqlStr = "Select fileID, nodeID, ID, filepath from fileNode inner join File on filenode.fileID = file.ID " _
        & "where nodeID = " & nodeID

        ' Old rows are cleared before Fill; otherwise Fill would add the new label's rows to the
        ' previous label's rows in the same table.
        If Not ds.Tables("FilesForSelectedLabel") Is Nothing Then
            ds.Tables("FilesForSelectedLabel").Rows.Clear()
        End If

        da.SelectCommand.CommandText = sqlStr
        da.Fill(ds, "FilesForSelectedLabel")

        counter = ds.Tables("FilesForSelectedLabel").Rows.Count

        ' With no matches, the list and images are cleared without asking. With matches,
        ' fillListView asks the user first.
        If (counter > 0) Then
            fillListView(Me.ListViewFiles, "FilesForSelectedLabel")
        Else
            Me.ListViewFiles.Clear()
            MyImgList.Images.Clear()
        End If


    End Sub

    ''' <summary>
    ''' Asks before showing the rows of ds table tableName. Any answer other than Yes puts the
    ''' folder view back. On Yes, each row whose file exists gets one large-icon item: its own image
    ''' if its extension is in extensions, otherwise the placeholder. Files that no longer exist are
    ''' gathered and reported in FrmMsgFilesDontExist.
    ''' </summary>
    Public Sub fillListView(ByVal theListView As ListView, ByVal tableName As String)
        Dim answer As DialogResult
        Dim filename, fileID, fileExtension, filesDontExist As String
        Dim failCounter As Integer = 0
        Dim arrFilesDontExist() As String
        ' Items.Clear, then ListView.Clear (which also drops columns) and the image list clear, so
        ' the image index i below starts at 0 in step with the item index.
        theListView.Items.Clear()

        Dim counter As Integer = ds.Tables(tableName).Rows.Count
        Me.ListViewFiles.Clear()
        MyImgList.Images.Clear()

        sz = MyImgList.ImageSize

        answer = MsgBox(counter & " files have been found for the selected Tags." & vbCrLf _
         & "Are you sure you want to see all of them ?", MsgBoxStyle.YesNoCancel)

        ' No and Cancel both count as declining, because only vbYes takes the fill path.
        If (answer <> vbYes) Then
            'if list view is visible, all folderView controls will be invisible
            Me.ListViewFiles.Visible = False
            Me.FileView1.Visible = True
            Me.GBFolderViewStyle.Visible = True

            Me.cmdBack.Visible = False
            Me.cmdOpen.Visible = False
            Me.cmdOpenInForm.Visible = False
            Me.txtCurrentFolderPath.Visible = True
        Else
            ' Runs only on the first fill, and only if five times the image list size stays below
            ' 256. For a 32x32 list, sz becomes 160x160. On later calls the defaults are non-zero,
            ' so sz keeps the size read from ImageSize above.
            If (Me.defaultImgWidth = 0 And MyImgList.ImageSize.Width * 5 < 256 And _
               MyImgList.ImageSize.Height * 5 < 256) Then
                Me.defaultImgWidth = MyImgList.ImageSize.Width * 5
                sz.Width = Me.defaultImgWidth
            End If
            If (Me.defaultImgHeight = 0 And MyImgList.ImageSize.Width * 5 < 256 And _
                MyImgList.ImageSize.Height * 5 < 256) Then
                Me.defaultImgHeight = MyImgList.ImageSize.Height * 5
                sz.Height = Me.defaultImgHeight
            End If

            MyImgList.ImageSize = sz
            Me.ListViewFiles.View = System.Windows.Forms.View.LargeIcon
            Me.ListViewFiles.LargeImageList = MyImgList
            Dim i As Integer = 0
            ReDim arrFilesDontExist(counter)
            ' i counts only the items actually added, so skipped missing files leave no gap
            ' between image indexes and item indexes.
            For index As Integer = 0 To (counter - 1)
                filename = ds.Tables(tableName).Rows(index).Item("filepath").ToString
                fileID = ds.Tables(tableName).Rows(index).Item("fileID").ToString
                ' An empty path fails this test, and File.Exists("") is False, so the next branch
                ' counts it as missing.
                If (filename <> "" And System.IO.File.Exists(filename)) Then
                    fileExtension = getFileExtension(filename)
                    If (FindInstringArray(extensions, fileExtension)) Then
                        myImg = Image.FromFile(filename)
                        MyImgList.Images.Add(filename, myImg)
                        Me.ListViewFiles.Items.Add(filename, i)
                        ' The Tag is the file ID plus " Image" or " Not Image". cmdOpen and
                        ' cmdOpenInForm test it with Like to refuse previews of non-images.
                        Me.ListViewFiles.Items.Item(i).Tag = fileID & " Image"
                        i += 1
                    Else
                        myImg = Image.FromFile(Replace(Application.StartupPath & "\config\notImage.jpg", "\", IO.Path.DirectorySeparatorChar))
                        MyImgList.Images.Add(filename, myImg)
                        Me.ListViewFiles.Items.Add(filename, i)
                        Me.ListViewFiles.Items.Item(i).Tag = fileID & " Not Image"
                        i += 1
                    End If
                ElseIf (Not System.IO.File.Exists(filename)) Then
                    arrFilesDontExist(failCounter) = filename
                    failCounter += 1
                    filesDontExist = filesDontExist & filename & vbCrLf
                End If

            Next


            ' Shown only if at least one row's file was missing. The dialog gets both the count
            ' and the newline-separated list of paths.
            If (failCounter > 0) Then
                My.Forms.FrmMsgFilesDontExist.Label1.Text = failCounter & " files under this label dont exist anymore or have been renamed or moved to another location" & vbCrLf _
                & "In order to see the files that do not exist anymore, please click the Details button"
                My.Forms.FrmMsgFilesDontExist.txtFilenames.Text = filesDontExist
                My.Forms.FrmMsgFilesDontExist.ShowDialog()
            End If

        End If

    End Sub
    Private Sub ListViewFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFiles.Click

        sqlStr = "Select * from "

    End Sub

    ''' <summary>
    ''' Previews the selected file in PictureBoxLabel only when its extension is in extensions. The
    ''' picture box takes over the list's bounds and hides it, and cmdBack brings the list back.
    ''' </summary>
    Private Sub ListViewFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFiles.DoubleClick

        If (Me.ListViewFiles.SelectedItems.Count = 0) Then
            Return

        End If

        Dim filePath As String
        Dim fileExtension As String
        ' Text is the full path, so getFileExtension and Image.FromFile work on it directly.
        filePath = Me.ListViewFiles.SelectedItems(0).Text

        fileExtension = getFileExtension(filePath)

        If (Not FindInstringArray(extensions, fileExtension)) Then
            Return
        End If

        Me.PictureBoxLabel.Size = Me.ListViewFiles.Size
        Me.PictureBoxLabel.Top = Me.ListViewFiles.Top
        Me.PictureBoxLabel.Left = Me.ListViewFiles.Left

        Me.PictureBoxLabel.Visible = True
        Me.ListViewFiles.Visible = False
        Me.FileView1.Visible = False

        Me.cmdBack.Visible = True
        Me.cmdOpen.Visible = False

        If Me.PictureBoxLabel.Image IsNot Nothing Then Me.PictureBoxLabel.Image.Dispose()
        Me.PictureBoxLabel.Image = Image.FromFile(filePath)
        Me.PictureBoxLabel.SizeMode = PictureBoxSizeMode.Zoom


    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MsgBox(Me.TreeView.SelectedNode.Text)
    End Sub

#End Region


    ''' <summary>
    ''' Fits the layout to the window. framewidth is half the non-client width, and title is the
    ''' non-client height minus top and bottom frames. For example, a 770-pixel-high window with a
    ''' 731 client height and 8-pixel frames gives title 23, and then FileView1 height is
    ''' 770-15-56-15-244-23 = 417.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize, MyBase.Load

        Dim framewidth As Integer = (Me.Width - Me.ClientSize.Width) / 2
        Dim title As Integer = Me.Height - Me.ClientSize.Height - 2 * framewidth


        Me.FileView1.Height = Me.Height - 15 - Me.GBFolderViewButtons.Height - 15 - Me.FileView1.Top - title
        ' The list and the tree follow FileView1's height so the overlaid list always fits over
        ' the folder view.
        Me.ListViewFiles.Height = Me.FileView1.Height
        Me.GBTreeViewButtons.Height = Me.FileView1.Height + Me.GBTreeViewButtons.Padding.Size.Height
        Me.FileView1.Width = Me.Width - 50 - Me.FileView1.Left
        Me.txtCurrentFolderPath.Width = Me.FileView1.Width
        Me.ListViewFiles.Width = Me.FileView1.Width
        Me.GBFolderViewButtons.Top = Me.FileView1.Top + Me.FileView1.Height + 10
        Me.GBFolderViewButtons.Left = Me.FileView1.Left + Me.FileView1.Width - Me.GBFolderViewButtons.Width
        Me.TreeView.Height = Me.FileView1.Height

    End Sub


    ''' <summary>
    ''' Steps back one layer: from the picture preview to the label list, or from the label list to
    ''' the folder view with its style buttons. When neither the picture nor the list is showing, it
    ''' does nothing.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        If (Me.PictureBoxLabel.Visible = True) Then
            Me.PictureBoxLabel.Visible = False
            Me.ListViewFiles.Visible = True
            Me.FileView1.Visible = False
            Me.GBFolderViewStyle.Visible = False
            Me.txtCurrentFolderPath.Text = ""
            Me.cmdBack.Visible = True
            Me.cmdOpen.Visible = True
            Me.cmdOpenInForm.Visible = True
        ElseIf (Me.ListViewFiles.Visible = True) Then
            Me.PictureBoxLabel.Visible = False
            Me.ListViewFiles.Visible = False
            Me.FileView1.Visible = True
            Me.GBFolderViewStyle.Visible = True
            Me.txtCurrentFolderPath.Visible = True
            Me.cmdBack.Visible = False
            Me.cmdOpen.Visible = False
            Me.cmdOpenInForm.Visible = False
        Else
        End If
    End Sub

    ''' <summary>
    ''' Previews the selected list item in PictureBoxLabel, the same way a double-click does. It
    ''' decides on the item's Tag suffix rather than on the extension list.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        If (Me.ListViewFiles.Visible = True) Then

            If (Me.ListViewFiles.SelectedItems.Count = 0) Then

                MsgBox("Please select a file.")
                Return

            End If
            Dim pathName, imageType As String

            pathName = Me.ListViewFiles.SelectedItems(0).Text
            imageType = Me.ListViewFiles.SelectedItems(0).Tag
            ' Tags end in " Image" or " Not Image"; "*Not Image" matches only the second, so image
            ' files pass.
            If (imageType Like "*Not Image") Then
                MsgBox("This is not an image file.")
                Return
            End If
            Me.PictureBoxLabel.Size = Me.ListViewFiles.Size
            Me.PictureBoxLabel.Top = Me.ListViewFiles.Top
            Me.PictureBoxLabel.Left = Me.ListViewFiles.Left

            Me.PictureBoxLabel.Visible = True
            Me.ListViewFiles.Visible = False
            Me.FileView1.Visible = False
            Me.cmdBack.Visible = True
            Me.cmdOpen.Visible = False

            If Me.PictureBoxLabel.Image IsNot Nothing Then Me.PictureBoxLabel.Image.Dispose()
            Me.PictureBoxLabel.Image = Image.FromFile(pathName)
            Me.PictureBoxLabel.SizeMode = PictureBoxSizeMode.Zoom

        End If
    End Sub


    Private Sub CmdMax_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Me.FileView1.Visible = False) Then
            Return
        End If
        Dim thumbWidth As Integer
        Dim thumbHeight As Integer
        Dim newSize As Size

        thumbHeight = Me.FileView1.ThumbnailSize.Height
        thumbWidth = Me.FileView1.ThumbnailSize.Width
        If (thumbHeight * 2 > 1600 Or thumbWidth * 2 > 1600) Then
            Return
        Else
            newSize.Height = thumbHeight * 2
            newSize.Width = thumbWidth * 2
            Me.FileView1.ThumbnailSize = newSize
        End If

    End Sub
    ''' <summary>
    ''' Opens the selected image in a new FrmDisplayPic, passing the item's index as
    ''' currentPicIndex. The form is shown before its PictureBox size is read, and the image is
    ''' resampled to that size, with Zoom keeping it fitted.
    ''' </summary>
    Private Sub cmdOpenInForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenInForm.Click

        If (Me.ListViewFiles.Visible = True) Then

            If (Me.ListViewFiles.SelectedItems.Count = 0) Then
                Return
            End If
            Dim pathName As String
            ' Matches the " Not Image" tag that fillListView gives to files outside the extension
            ' list.
            If (Me.ListViewFiles.SelectedItems(0).Tag Like "*Not Image*") Then
                Return
            End If

            pathName = Me.ListViewFiles.SelectedItems(0).Text
            Dim newfrm As New FrmDisplayPic
            newfrm.currentPicIndex = Me.ListViewFiles.SelectedItems(0).Index
            newfrm.Show()
            If Me.imgOriginal IsNot Nothing Then Me.imgOriginal.Dispose()
            Me.imgOriginal = Image.FromFile(pathName)

            newfrm.PictureBox.Image = New Bitmap(Me.imgOriginal, newfrm.PictureBox.Size)
            newfrm.PictureBox.SizeMode = PictureBoxSizeMode.Zoom

        End If
    End Sub

    Private Sub cmdExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpandAll.Click
        Me.TreeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Stores an in-place tree label edit in the database through renameNode, after confirmation,
    ''' using the trimmed text and the node's Tag as the ID. e.Label is Nothing when the edit ends
    ''' without a change, and that branch does nothing.
    ''' </summary>
    Private Sub TreeView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView.AfterLabelEdit
        Dim answer As DialogResult
        If (e Is Nothing) Then
            Return
        ElseIf (e.Label Is Nothing) Then

        ElseIf (Me.TreeView.SelectedNode Is Nothing) Then
            MsgBox("Please select a node which you want to rename", MsgBoxStyle.Exclamation)
        Else
            answer = MsgBox("Are you sure you want to rename the node: " & Me.TreeView.SelectedNode.Text & " to " & Trim(e.Label), MsgBoxStyle.YesNoCancel)
            If (answer = MsgBoxResult.Yes) Then
                renameNode(CInt(Me.TreeView.SelectedNode.Tag), Trim(e.Label))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Calls UnHighlight on the tree before marking the new selection gray, and records the
    ''' selection in lastNodeInFocus.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect

        UnHighlight(Me.TreeView, Nothing)

        Me.TreeView.SelectedNode.BackColor = Color.Gray
        Me.lastNodeInFocus = Me.TreeView.SelectedNode

    End Sub
    ''' <summary>
    ''' Empty or whitespace-only search text is ignored. Otherwise the trimmed text is passed to
    ''' HighlightNodesWithTextInTree, starting from the whole tree.
    ''' </summary>
    Private Sub cmdSearchLabelInTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchLabelInTree.Click

        If (Trim(txtLabel.Text) = "") Then
            Return
        Else
            HighlightNodesWithTextInTree(Trim(txtLabel.Text), Me.TreeView, Nothing)
        End If

    End Sub

    Private Sub TreeView_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView.LostFocus

        Me.TreeView.SelectedNode = Me.TreeView.SelectedNode

    End Sub

#Region "Tree Actions"
    ''' <summary>
    ''' Renames the selected node to the trimmed txtLabel text after confirmation. The confirmation
    ''' shows both names in upper case, but the text stored and displayed keeps the case as typed.
    ''' </summary>
    Private Sub cmdRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRename.Click

        Dim answer As DialogResult
        Dim checkedCount As Integer
        Dim message(4) As String
        If (Me.TreeView.SelectedNode Is Nothing) Then
            MsgBox("Bitte selektieren Sie den Knoten die Sie umbenennen möchten.", MsgBoxStyle.Exclamation)
        ElseIf (Trim(txtLabel.Text) = "" Or Me.TreeView.SelectedNode Is Nothing) Then
            MsgBox("Bitte geben Sie die neue Name/Beschreibung des selektierte Knoten: " & Me.TreeView.SelectedNode.Text, MsgBoxStyle.Exclamation)
            Return
        Else
            checkedCount = findNoOfCheckedLabels(Me.TreeView)
            message(0) = "Möchten Sie wirklich : "
            message(1) = Me.TreeView.SelectedNode.Text.ToUpper
            message(2) = vbCrLf & " mit "
            message(3) = Trim(txtLabel.Text.ToUpper)
            message(4) = " ersetzen."

            answer = MsgBox(message(0) & message(1) & message(2) & message(3) & message(4), MsgBoxStyle.YesNoCancel)
            If (answer = MsgBoxResult.Yes) Then
                ' renameNode updates the database and the node text is set locally, so no tree
                ' reload is needed.
                renameNode(CInt(Me.TreeView.SelectedNode.Tag), Trim(txtLabel.Text))
                Me.TreeView.SelectedNode.Text = Trim(txtLabel.Text)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Deletes the selected label node after confirmation. If the node has children, a second
    ''' confirmation shows a lower bound on how many nodes lie under it. After deleteNode, the tree
    ''' is reloaded with populateTree.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Dim answer As DialogResult
        Dim childCounter, checkedCount As Integer
        Dim id As String
        Dim message(4) As String

        If (Me.TreeView.SelectedNode Is Nothing) Then
            MsgBox("Bitte selektieren Sie der Knoten der Sie löschen möchten.", MsgBoxStyle.Exclamation)
            Return
        End If

        checkedCount = findNoOfCheckedLabels(Me.TreeView)

        answer = MsgBox("Möchten Sie der Knoten: " & Me.TreeView.SelectedNode.Text & " wirklich löschen ?",
                           MsgBoxStyle.YesNoCancel)
        If (Not answer = MsgBoxResult.Yes) Then

            Exit Sub
        End If

        id = CStr(Me.TreeView.SelectedNode.Tag)
        ' Joins each child N2 of the selected node to its own children N3 with a left join. This
        ' gives one row per grandchild, or one row for a child without any. For example, 2
        ' children, one with 3 grandchildren, give 3 + 1 = 4 rows.
        sqlStr = "SELECT * from (select N1.ID as ID1, N2.ID as ID2 from node N1 inner join node N2 " _
                & "on N2.parentID = N1.ID " _
                & "where N2.parentID = " & id & " ) N12 " _
                & "  left  join node N3 on N3.parentID = N12.ID2 "


        ' Earlier rows are cleared so the count below reflects only this query.
        If Not ds.Tables("NodesToDelete") Is Nothing Then
            ds.Tables("NodesToDelete").Rows.Clear()
        End If

        da.SelectCommand.CommandText = sqlStr
        da.Fill(ds, "NodesToDelete")
        childCounter = ds.Tables("NodesToDelete").Rows.Count
        If Not childCounter = 0 Then

            message(0) = "Der ausgewählte Knoten : "
            message(1) = Me.TreeView.SelectedNode.Text
            message(2) = " hat mindestens "
            message(3) = childCounter
            message(4) = " Knoten unter sich." & vbCrLf & "Jeder dieser Knoten kann mehrere unterknoten haben." & vbCrLf & "Möchten Sie der ausgewählte Knote noch imeer löschen ?"

            answer = MsgBox(message(0) & message(1) & message(2) & message(3) & message(4), MsgBoxStyle.YesNoCancel)
            If (answer = MsgBoxResult.Yes) Then
                deleteNode(Me.TreeView.SelectedNode.Tag)
            Else
                Return
            End If
        Else
            deleteNode(Me.TreeView.SelectedNode.Tag)
        End If

        populateTree(Me.TreeView)

    End Sub

#End Region

#Region "Mouse Hover hints"

    ''' <summary>
    ''' A single ToolTip instance serves every button listed.
    ''' </summary>
    Private Sub setTooltips()

        Dim toolTip1 As New ToolTip
        toolTip1.SetToolTip(Me.cmdDelete, "Löschen")
        toolTip1.SetToolTip(Me.cmdAddAsChild, "Neu Eintragen")
        toolTip1.SetToolTip(Me.cmdRename, "Selektiert Beschreibung Umbenennen/Umschreiben")
        toolTip1.SetToolTip(Me.cmdSearchLabelInTree, "Suchen")
        toolTip1.SetToolTip(Me.cmdTree, "Aktualisieren")
        toolTip1.SetToolTip(Me.cmdNodeCount, "Alle Knoten zählen")
        toolTip1.SetToolTip(Me.cmdExpandAll, "Alle Knoten aufweiten")
        toolTip1.SetToolTip(Me.cmdViewFiles, "Dateien mit diese Beschreibung zeigen")
        toolTip1.SetToolTip(Me.cmdApply, "Selektiert Beschreibung an selektiert Dateien Anwenden")
        toolTip1.SetToolTip(Me.cmdBackwards, "Hoch")
        toolTip1.SetToolTip(Me.cmdFolderViewDetails, "Details")
        toolTip1.SetToolTip(Me.cmdFolderViewIcons, "Kleine Symbolen")
        toolTip1.SetToolTip(Me.cmdFolderViewThumbnails, "Große Symbolen")
        toolTip1.SetToolTip(Me.cmdFolderViewList, "Liste")
        toolTip1.SetToolTip(Me.cmdMin, "Verkleinern")
        toolTip1.SetToolTip(Me.CmdMax, "Vergroßern")
        toolTip1.SetToolTip(Me.cmdBack, "Zurück")
        toolTip1.SetToolTip(Me.cmdOpen, "An dieser fenster öffnen")
        toolTip1.SetToolTip(Me.cmdOpenInForm, "Separat öffnen")

    End Sub

    Private Sub cmdMin_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.cmdMin.FlatStyle = FlatStyle.Standard


    End Sub

    Private Sub cmdMin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.cmdMin.FlatStyle = FlatStyle.Flat

    End Sub

#End Region

#Region "Folder View Buttons"
    ''' <summary>
    ''' The four view-style buttons each set FileView1.ViewStyle directly. Thumbnails, the designer
    ''' default, is the style that CmdMax and cmdMin resize.
    ''' </summary>
    Private Sub cmdFolderViewIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolderViewIcons.Click
        Me.FileView1.ViewStyle = LogicNP.FileViewControl.ViewStyles.IconsSmall
    End Sub

    Private Sub cmdFolderViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolderViewList.Click
        Me.FileView1.ViewStyle = LogicNP.FileViewControl.ViewStyles.List
    End Sub

    Private Sub cmdFolderViewThumbnails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolderViewThumbnails.Click
        Me.FileView1.ViewStyle = LogicNP.FileViewControl.ViewStyles.Thumbnails
    End Sub

    Private Sub cmdFolderViewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolderViewDetails.Click
        Me.FileView1.ViewStyle = LogicNP.FileViewControl.ViewStyles.Details
    End Sub

    ''' <summary>
    ''' Doubles both thumbnail sides, for example 48x48 to 96x96. It does nothing while the folder
    ''' view is hidden behind the list or the preview.
    ''' </summary>
    Private Sub CmdMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMax.Click

        If (Me.FileView1.Visible = False) Then
            Return
        End If
        Dim thumbWidth As Integer
        Dim thumbHeight As Integer
        Dim newSize As Size

        thumbHeight = Me.FileView1.ThumbnailSize.Height
        thumbWidth = Me.FileView1.ThumbnailSize.Width
        newSize.Height = thumbHeight * 2
        newSize.Width = thumbWidth * 2
        Me.FileView1.ThumbnailSize = newSize

    End Sub

    ''' <summary>
    ''' Halves both thumbnail sides unless either half would fall below 20. For example, 48 becomes
    ''' 24, but 30 is left alone because 15 is below 20.
    ''' </summary>
    Private Sub cmdMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMin.Click

        If (Me.FileView1.Visible = False) Then
            Return
        End If
        Dim thumbWidth As Integer
        Dim thumbHeight As Integer
        Dim newSize As Size

        thumbHeight = Me.FileView1.ThumbnailSize.Height
        thumbWidth = Me.FileView1.ThumbnailSize.Width

        If (thumbHeight / 2 < 20 Or thumbWidth / 2 < 20) Then
            Return
        End If

        newSize.Height = thumbHeight / 2
        newSize.Width = thumbWidth / 2
        Me.FileView1.ThumbnailSize = newSize

    End Sub

    ''' <summary>
    ''' Records each folder FileView1 finishes filling in directoryPaths. When the pointer slot is
    ''' empty, the folder is stored there. When the slot already holds that folder, nothing changes.
    ''' When the slot differs, the folder is stored at pointer+1 and the pointer moves up. At the
    ''' limit, all entries shift down one, dropping slot 0, and the new folder goes in the last
    ''' slot.
    ''' </summary>
    Private Sub FileView1_AfterFill(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileView1.AfterFill
        Dim i As Integer
        Dim curFolder As String

        ' A fill caused by the back or forward buttons is not recorded; both flags are cleared so
        ' the next ordinary navigation is recorded again.
        If (ForwardButtonPressed Or backwardButtonPressed = True) Then
            ForwardButtonPressed = False
            backwardButtonPressed = False
            Return
        End If

        curFolder = Me.FileView1.CurrentFolder.ToString()


        ' Clamping keeps the indexes below inside the 0 to limit range.
        If (Me.directoryPathsPointer > Me.directoryPathsHistoryLimit) Then
            Me.directoryPathsPointer = Me.directoryPathsHistoryLimit
        End If
        If (Me.directoryPathsPointer < 0) Then
            Me.directoryPathsPointer = 0
        End If


        If (Me.directoryPaths(directoryPathsPointer) Is Nothing) Then
            Me.directoryPaths(directoryPathsPointer) = curFolder

        Else
            If (Me.directoryPaths(directoryPathsPointer) = curFolder) Then

            Else
                If (Me.directoryPathsPointer < Me.directoryPathsHistoryLimit) Then
                    Me.directoryPaths(Me.directoryPathsPointer + 1) = curFolder
                    Me.directoryPathsPointer += 1
                ElseIf (Me.directoryPathsPointer = Me.directoryPathsHistoryLimit) Then
                    'we have arrived at the weekest level of the directory history array
                    'and we have to reset it
                    'setting each element of the array to the folowing element
                    For i = 1 To Me.directoryPathsHistoryLimit
                        Me.directoryPaths(i - 1) = Me.directoryPaths(i)
                    Next
                    'and adding the most recent folder path at the end
                    Me.directoryPaths(Me.directoryPathsHistoryLimit) = curFolder
                    'The directoryPathsPointer will now be stredy at the same level (directoryPathsHistoryLimit)

                End If
            End If

        End If

        ' Empties every slot after the pointer, so new navigation discards forward history. For
        ' example, with A, B, C at 0 to 2, going back to B and then opening D stores D at 2 and
        ' clears slots 3 to 10.
        For i = Me.directoryPathsPointer + 1 To Me.directoryPathsHistoryLimit
            Me.directoryPaths(i) = ""
        Next


    End Sub

    ''' <summary>
    ''' Shows the current folder, then, only when exactly one item is selected, loads that item's
    ''' labels into dgLabels and shows its path. If the lookup throws, its message shows, the method
    ''' returns and the folder path stays in the box.
    ''' </summary>
    Private Sub FileView1_AfterSelectionChange(ByVal sender As System.Object, ByVal e As LogicNP.FileViewControl.FileViewEventArgs) Handles FileView1.AfterSelectionChange

        Me.txtCurrentFolderPath.Text = ""
        Me.txtCurrentFolderPath.Text = Me.FileView1.CurrentFolder

        If (Me.FileView1.SelectedCount = 0 Or Me.FileView1.SelectedCount > 1) Then
            Exit Sub
        End If

        Dim item As ListItem
        Dim myEnum As IEnumerator
        Dim filepath As String
        Dim catchException As Exception
        myEnum = Me.FileView1.SelectedItems.GetEnumerator
        myEnum.Reset()
        myEnum.MoveNext()
        Try
            If Not (myEnum.Current Is Nothing) Then
                item = DirectCast(myEnum.Current, ListItem)
                filepath = item.Path
                findBeschreibungenAndAddToListBox(filepath)
            End If
        Catch catchException
            MsgBox(catchException.Message)
            Return
        End Try
        Me.txtCurrentFolderPath.Text = filepath
    End Sub

#End Region

    Private Sub cmdAddAsChild_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddAsChild.MouseHover

        Me.txtHinweis.Text = "Add same level"


    End Sub

    Private Sub Buttons_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddAsChild.MouseLeave,
                                                    cmdAddChildLevel.MouseLeave, cmdFindNode.MouseLeave, cmdTree.MouseLeave, cmdNodeCount.MouseLeave,
                                                    cmdApply.MouseLeave, cmdViewFiles.MouseLeave, cmdOpen.MouseLeave, cmdBack.MouseLeave, cmdOpenInForm.MouseLeave,
                                                    cmdExpandAll.MouseLeave, cmdSearchLabelInTree.MouseLeave, cmdRename.MouseLeave, cmdDelete.MouseLeave,
                                                    cmdBackwards.MouseLeave, cmdFolderViewIcons.MouseLeave, CmdMax.MouseLeave, cmdMin.MouseLeave,
                                                    cmdFolderViewThumbnails.MouseLeave, cmdFolderViewDetails.MouseLeave, cmdUp.MouseLeave

        Me.txtHinweis.Text = ""


    End Sub

    Private Sub cmdTree_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTree.MouseHover
        Me.txtHinweis.Text = "Refresh"
    End Sub

    ''' <summary>
    ''' Loads every label linked to the exact file path into ds table BeschreibungenForCurrentFile
    ''' and binds it to dgLabels. Single quotes are doubled so the path stays one SQL literal; for
    ''' example, a'b.jpg becomes a''b.jpg.
    ''' </summary>
    Private Sub findBeschreibungenAndAddToListBox(ByVal filepath As String)

        sqlStr = "select Node.ID, Node.Label, Node.Komplettpfad, fileID, nodeID from (FileNode inner join Node on FileNode.NodeID = Node.ID) " & _
        "inner join File on FileNode.FileID = File.ID where filepath = '" & Replace(filepath, "'", "''") & "'"

        If Not ds.Tables("BeschreibungenForCurrentFile") Is Nothing Then
            ds.Tables("BeschreibungenForCurrentFile").Rows.Clear()
        End If

        ' The grid is unbound before Fill and rebound after, so it is regenerated from the
        ' refreshed table.
        Me.dgLabels.DataSource = Nothing

        da.SelectCommand.CommandText = sqlStr
        da.Fill(ds, "BeschreibungenForCurrentFile")

        Dim counter As Integer = ds.Tables("BeschreibungenForCurrentFile").Rows.Count

        Me.dgLabels.DataSource = ds.Tables("BeschreibungenForCurrentFile")

        ' The ID columns are hidden but kept in the table, because cmdDeleteTag reads fileID and
        ' nodeID from the current row.
        Me.dgLabels.Columns.Item("ID").Visible = False
        Me.dgLabels.Columns.Item("fileID").Visible = False
        Me.dgLabels.Columns.Item("nodeID").Visible = False

        Me.dgLabels.Visible = True
        Me.txtHinweis.Visible = False

    End Sub


    ''' <summary>
    ''' Empties the label table and unbinds the grid when the folder view loses focus, so labels
    ''' from an earlier selection are not shown against a later one.
    ''' </summary>
    Private Sub FileView1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileView1.LostFocus
        If Not ds.Tables("BeschreibungenForCurrentFile") Is Nothing Then
            ds.Tables("BeschreibungenForCurrentFile").Rows.Clear()
        End If

        Me.dgLabels.DataSource = Nothing
    End Sub
    Private Sub FileView1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileView1.MouseHover
        Me.dgLabels.Visible = True
        Me.txtHinweis.Visible = False

    End Sub
    ''' <summary>
    ''' Only a single selection loads labels, using the item's Text, which is its full path.
    ''' </summary>
    Private Sub ListViewFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFiles.SelectedIndexChanged

        If (Not Me.ListViewFiles.SelectedItems.Count = 1) Then
            Return
        End If
        Dim filename As String

        filename = Me.ListViewFiles.SelectedItems(0).Text
        findBeschreibungenAndAddToListBox(filename)
        Me.txtCurrentFolderPath.Text = filename

        Me.dgLabels.Visible = True
        Me.txtHinweis.Visible = False


    End Sub

    ''' <summary>
    ''' Removes one file-label link: the fileID and nodeID of the grid's current row, after
    ''' confirmation. It then reloads the grid for the path taken from the visible view. Only the
    ''' filenode row is deleted; the File and Node rows stay. The button is created hidden in the
    ''' designer.
    ''' </summary>
    Private Sub cmdDeleteTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteTag.Click

        Dim item As ListItem
        Dim filepath, fileID, nodeID, id As String
        Dim myEnum As IEnumerator
        Dim catchException As Exception

        If (Me.dgLabels.CurrentRow Is Nothing) Then
            MsgBox("Bitte selektieren Sie den zeile die Sie löschen möchten", MsgBoxStyle.Exclamation)
            Return
        End If

        ' The path is taken from the visible layer: the selected list item, or the first selected
        ' item in the folder view. With no selected list item, or if reading the folder view's
        ' item throws, the method returns before anything is deleted.
        If (Me.ListViewFiles.Visible = True And Me.FileView1.Visible = False) Then
            If (Me.ListViewFiles.SelectedItems.Count = 0) Then Return
            filepath = Me.ListViewFiles.SelectedItems(0).Text
            Me.txtCurrentFolderPath.Text = filepath

        ElseIf ((Me.FileView1.Visible = True And Me.ListViewFiles.Visible = False)) Then

            myEnum = Me.FileView1.SelectedItems.GetEnumerator
            myEnum.Reset()
            myEnum.MoveNext()
            Try
                If Not (myEnum.Current Is Nothing) Then
                    item = DirectCast(myEnum.Current, ListItem)
                    filepath = item.Path
                    Me.txtCurrentFolderPath.Text = filepath
                End If
            Catch catchException
                'do nothing
                Return
            End Try
        End If


        id = Me.dgLabels.CurrentRow.Cells.Item("ID").Value().ToString
        fileID = Me.dgLabels.CurrentRow.Cells.Item("fileID").Value().ToString
        nodeID = Me.dgLabels.CurrentRow.Cells.Item("nodeID").Value().ToString

        If (MsgBox("Möchten Sie den selektierte zeile wirklich löschen ?", MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes) Then
            Return

        End If
        sqlStr = "Delete from filenode where fileID = " & fileID & " and NodeID = " & nodeID

        cmd.CommandText = sqlStr
        cmd.Connection = conn
        cmd.ExecuteNonQuery()

        findBeschreibungenAndAddToListBox(filepath)

    End Sub

    ''' <summary>
    ''' Moves forward in the folder history. This works only in the folder view, only while
    ''' pointer+1 is still inside the array, and only if that slot is not empty. The flag stops
    ''' AfterFill from recording the jump.
    ''' </summary>
    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click

        If (Me.FileView1.Visible = True And Me.ListViewFiles.Visible = False) Then

            If (Me.directoryPathsPointer < directoryPathsHistoryLimit And Me.directoryPathsPointer > -1) Then

                ' Trim of Nothing gives "" in VB, so a never-filled slot and a cleared slot both
                ' block the move.
                If (Not Trim(Me.directoryPaths(directoryPathsPointer + 1)) = "") Then
                    ForwardButtonPressed = True
                    Me.directoryPathsPointer += 1
                    Me.FileView1.CurrentFolder = Me.directoryPaths(directoryPathsPointer)
                    Me.txtCurrentFolderPath.Text = Me.FileView1.CurrentFolder.ToString()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' GoUp sets no flag, so the resulting AfterFill records the parent folder as new navigation.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Me.FileView1.GoUp()
        Me.txtCurrentFolderPath.Text = Me.FileView1.CurrentFolder.ToString()
    End Sub

    ''' <summary>
    ''' Moves back in the folder history. The pointer must be above 0 so that pointer-1 is a valid
    ''' index, and the upper test lets a pointer at the limit step back. The flag stops AfterFill
    ''' from recording the jump.
    ''' </summary>
    Private Sub cmdBackwards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackwards.Click

        If (Me.FileView1.Visible = True And Me.ListViewFiles.Visible = False) Then

            'There is hope that we can go to the backward direction in the history
            If (Me.directoryPathsPointer < directoryPathsHistoryLimit + 1 And Me.directoryPathsPointer > 0) Then

                If (Not Trim(Me.directoryPaths(directoryPathsPointer - 1)) = "") Then
                    backwardButtonPressed = True
                    Me.directoryPathsPointer -= 1
                    Me.FileView1.CurrentFolder = Me.directoryPaths(directoryPathsPointer)
                    Me.txtCurrentFolderPath.Text = Me.FileView1.CurrentFolder.ToString
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Adds txtLabel's trimmed text as a new node. It goes under the selected node, or at top level
    ''' after confirmation when nothing is selected. A label that already exists among the new
    ''' node's direct siblings is refused. The node is added to the tree in green, then inserted
    ''' into the database; its new ID goes into the Tag, and its complete path is stored.
    ''' </summary>
    Private Sub cmdAddAsChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAsChild.Click

        'Trim label and point to textbox
        'Validate text box
        'if  Selectednode is nothing -> top level node -> no parentID
        'if selected node is not nothing -> parentID = selectedNode.iD
        'insert into node -> find new ID
        'display tree

        Dim newNode As TreeNode
        Dim answer As DialogResult
        Dim nIndex, nLevel As Integer
        Dim id, parentID, nodeCompletePath, identitySql As String
        Dim label As String

        label = Trim(txtLabel.Text)

        If (label = "") Then
            MsgBox("Bitte geben Sie eine Beschreibung", MsgBoxStyle.Critical)
            txtLabel.Focus()
            Exit Sub
        End If


        If (Me.TreeView.SelectedNode Is Nothing) Then

            answer = MsgBox("You have not selected any node." & vbCrLf & "Do you want to add a top level node ?", MsgBoxStyle.YesNoCancel)
            If (Not answer = MsgBoxResult.Yes) Then
                Exit Sub
            ElseIf (Not findNodeInDirectChildrenOnlyWithText(label, Me.TreeView, Nothing) Is Nothing) Then
                MsgBox("There is already a node with label " & label & " at top level." & vbCrLf & "Please select another label", MsgBoxStyle.Information)
                txtLabel.Focus()
                Exit Sub
            End If

        ElseIf (Not findNodeInDirectChildrenOnlyWithText(label, Nothing, Me.TreeView.SelectedNode) Is Nothing) Then
            MsgBox("There is already a node with label " & label & " at this level." & vbCrLf & "Please select another label", MsgBoxStyle.Information)
            txtLabel.Focus()
            Exit Sub
        End If


        newNode = New TreeNode()
        newNode.Text = label


        'when the new node is added either at top level node or 
        'at a lower level as the selected node, the tag of the selected node will be used as parent ID
        'as well as to calculate the nIndex, nParentLevel, and nLevel of the new node

        If Not (Me.TreeView.SelectedNode Is Nothing) Then
            ' Example: under a selected node at Level 1 that already has 3 children, nLevel is 2,
            ' nIndex is 3 and the stored nParentLevel is 1.
            nLevel = Me.TreeView.SelectedNode.Level + 1
            parentID = CStr(Me.TreeView.SelectedNode.Tag)
            ' nIndex is read before the add, so it is the new node's zero-based position among its
            ' siblings.
            nIndex = Me.TreeView.SelectedNode.Nodes.Count
            With Me.TreeView.SelectedNode
                .Nodes.Add(newNode)
                .Expand()
                .LastNode.ForeColor = Color.Green
            End With
        Else
            nLevel = 0
            ' A top-level node gets parentID -1 and, from nLevel - 1 in the insert, nParentLevel
            ' -1.
            parentID = -1
            nIndex = Me.TreeView.Nodes.Count
            Me.TreeView.Nodes.Add(newNode)
            Me.TreeView.Nodes.Item(Me.TreeView.Nodes.Count - 1).ForeColor = Color.Green
        End If


        'execute sql statement to insert the new node into db
        sql = "Insert into node(label, nLevel, nIndex, nParentLevel, ParentID) values ('" & Replace(label, "'", "''") & "'," & nLevel & "," & nIndex & "," & nLevel - 1 & "," & parentID & ")"

        cmd.CommandText = sql
        cmd.Connection = conn
        cmd.ExecuteNonQuery()

        ' @@Identity is read on the same cmd and connection straight after the insert, so it
        ' returns the ID that insert generated.
        identitySql = "Select @@Identity"
        cmd.CommandText = identitySql
        id = cmd.ExecuteScalar()
        ' The Tag must hold the database ID, because apply, view, rename and delete all send the
        ' Tag to the database.
        newNode.Tag = id

        ' The complete path can be computed only after the insert, because
        ' findNodeCompletePathWithID looks the node up by its new ID. It is stored in
        ' komplettpfad, the column that dgLabels lists per file.
        nodeCompletePath = findNodeCompletePathWithID(id)

        'make sql statement to update komplettPfad of node
        sql = "Update node set  komplettpfad = '" & Replace(nodeCompletePath, "'", "''") & "' where ID = " & id

        cmd.CommandText = sql
        cmd.Connection = conn
        cmd.ExecuteNonQuery()

    End Sub


End Class
