' Shows one image from the file list in FrmMain and lets the user zoom it or step through that
' list by index. FrmMain.imgOriginal holds the full image: Previous and Next reload it from the
' list item's text (the placeholder for an item tagged " Not Image"), and zooming always
' resamples from it. currentImageWidth and currentImageHeight track the zoomed size, Resize
' resets them to the displayed bitmap's size, and Previous and Next clear them.
Public Class FrmDisplayPic

    ''' <summary>
    ''' Both zero means no size is known yet, so pictureBoxZooming takes the size from the displayed
    ''' image.
    ''' </summary>
    Public currentImageWidth As Integer ' holds the current image width used with zooming
    Public currentImageHeight As Integer ' holds the current image height used with zooming
    ''' <summary>
    ''' Stays between 0 and the last list index, because Previous and Next check those bounds before
    ''' moving.
    ''' </summary>
    Public currentPicIndex As Integer

    ''' <summary>
    ''' Clicking the form background enlarges the box by 25%, so 688x458 becomes 860x572, because
    ''' Integer conversion rounds 572.5 to even.
    ''' </summary>
    Private Sub FrmDisplayPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Dim size As New Size
        size.Height = Me.PictureBox.Height * 1.25
        size.Width = Me.PictureBox.Width * 1.25
        PictureBox.Size = size
        PictureBox.SizeMode = PictureBoxSizeMode.Zoom
    End Sub


    Private Sub FrmDisplayPic_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PictureBox.SizeMode = PictureBoxSizeMode.CenterImage
        ' This simplifies to GroupBox1.Top - PictureBox.Top - 20, so the box ends 20 pixels above
        ' the button strip.
        PictureBox.Height = Me.Height - PictureBox.Top - GroupBox1.Height - 20 - (Me.Height - GroupBox1.Top - GroupBox1.Height)
        If PictureBox.Image IsNot Nothing Then
            currentImageHeight = PictureBox.Image.Height
            currentImageWidth = PictureBox.Image.Width
        End If
        ' Buttons sit 50 pixels apart, so a width of 688 gives 344 - 155 = 189 and places them at
        ' 189, 239, 289 and so on.
        Dim length As Integer = (GroupBox1.Width / 2) - (155)
        ' this is a cheat to avoid form shaking when resizing 
        Me.cmdZoomIn.Left = length + 0
        Me.cmdZoomOut.Left = length + 50
        Me.cmdPrevious.Left = length + 100
        Me.cmdNext.Left = length + 150
        Me.cmdTurnClockwise.Left = length + 200
        Me.cmdTurnAntiClockwise.Left = length + 250
    End Sub

    ''' <summary>
    ''' The bitmap is resampled from FrmMain.imgOriginal at the tracked size rather than from img.
    ''' This keeps repeated zooms from building up resampling loss.
    ''' </summary>
    Function pictureBoxZooming(ByVal img As Image, ByVal zoomingFactor As Single) As Image
        ' carry zooming if pic width <> nil
        ' and pic heigth <> nil
        If currentImageWidth = 0 And currentImageHeight = 0 And Not PictureBox.Image.Height = 0 And Not PictureBox.Image.Width = 0 Then
            currentImageWidth = PictureBox.Image.Width
            currentImageHeight = PictureBox.Image.Height
        End If

        If currentImageWidth = 0 Or currentImageHeight = 0 Then
            ' Returning Nothing here leaves the picture box empty.
            Return Nothing
        End If
        ' Integer rounding applies here, so 688 becomes 860 on zoom in and 688 again on zoom out.
        currentImageWidth = currentImageWidth * zoomingFactor
        currentImageHeight = currentImageHeight * zoomingFactor

        Return New Bitmap(FrmMain.imgOriginal, currentImageWidth, currentImageHeight)
    End Function


    Private Sub cmdZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoomIn.Click
        ' The factors 1.25 and 0.8 are reciprocals, so one click of each restores the size, up to
        ' rounding.
        PictureBox.Image = pictureBoxZooming(PictureBox.Image, 1.25)
        PictureBox.SizeMode = PictureBoxSizeMode.CenterImage
    End Sub

    Private Sub cmdZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoomOut.Click
        PictureBox.Image = pictureBoxZooming(PictureBox.Image, 0.8)
        PictureBox.SizeMode = PictureBoxSizeMode.CenterImage
    End Sub

    Private Sub FrmDisplayPic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.Black
    End Sub

    Private Sub cmdTurnClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTurnClockwise.Click
        Me.PictureBox.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Me.PictureBox.Refresh()
    End Sub

    Private Sub cmdTurnAntiClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTurnAntiClockwise.Click
        Me.PictureBox.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        Me.PictureBox.Refresh()
    End Sub

    ''' <summary>
    ''' The file that Previous and Next show for a list item: the placeholder for an item tagged
    ''' " Not Image", as fillListView shows it, else the item's own path.
    ''' </summary>
    Function fileOfListItem(ByVal index As Integer) As String
        Dim item As ListViewItem = FrmMain.ListViewFiles.Items(index)
        If item.Tag Like "*Not Image" Then
            Return Replace(Application.StartupPath & "\config\notImage.jpg", "\", IO.Path.DirectorySeparatorChar)
        End If
        Return item.Text
    End Function

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' At index 0 nothing happens, and there is no wrap-around.
        If Me.currentPicIndex <> 0 Then
            currentPicIndex = currentPicIndex - 1
            Dim file As String = fileOfListItem(currentPicIndex)
            FrmMain.imgOriginal.Dispose()
            FrmMain.imgOriginal = Image.FromFile(file)
            ' The copy is scaled to the box's current size, not to the image's proportions.
            PictureBox.Image = New Bitmap(FrmMain.imgOriginal, PictureBox.Size)
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            currentImageWidth = 0
            currentImageHeight = 0
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' At the last item nothing happens, and there is no wrap-around.
        If currentPicIndex <> FrmMain.ListViewFiles.Items.Count - 1 Then
            currentPicIndex = currentPicIndex + 1
            Dim file As String = fileOfListItem(currentPicIndex)
            FrmMain.imgOriginal.Dispose()
            FrmMain.imgOriginal = Image.FromFile(file)
            PictureBox.Image = New Bitmap(FrmMain.imgOriginal, PictureBox.Size)
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            currentImageWidth = 0
            currentImageHeight = 0
        End If
    End Sub
End Class
