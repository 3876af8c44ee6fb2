' Stand-in for the commercial LogicNP.FileViewControl folder view, which no registry serves. It is
' a ListView that lists the folders and files of CurrentFolder, opens a folder on double-click,
' shows images as thumbnails in the Thumbnails style and lets several items be selected. Only the
' members that FrmMain calls are here.
Imports System.ComponentModel
Imports System.IO

Namespace Global.LogicNP.FileViewControl

    Public Enum ViewStyles
        IconsSmall
        List
        Thumbnails
        Details
    End Enum

    Public Class FileViewEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' One folder or file of the view.
    ''' </summary>
    Public Class ListItem
        Public DisplayName As String
        Public Path As String
    End Class

    Public Class FileView
        Inherits ListView

        Public Event AfterFill As EventHandler
        Public Event AfterSelectionChange(ByVal sender As Object, ByVal e As FileViewEventArgs)

        Private folder As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        Private style As ViewStyles = ViewStyles.Thumbnails
        Private thumbSize As New Size(96, 96)
        Private smallIcons As New ImageList
        Private thumbnails As New ImageList

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            MultiSelect = True
            smallIcons.ImageSize = New Size(16, 16)
            smallIcons.ColorDepth = ColorDepth.Depth32Bit
            thumbnails.ColorDepth = ColorDepth.Depth32Bit
            SmallImageList = smallIcons
            LargeImageList = thumbnails
            Columns.Add("Name", 250)
            Columns.Add("Size", 90, HorizontalAlignment.Right)
            Columns.Add("Modified", 140)
        End Sub

        Public Property CurrentFolder() As String
            Get
                Return folder
            End Get
            Set(ByVal value As String)
                folder = value
                Fill()
            End Set
        End Property

        Public Property ViewStyle() As ViewStyles
            Get
                Return style
            End Get
            Set(ByVal value As ViewStyles)
                style = value
                Fill()
            End Set
        End Property

        Public Property ThumbnailSize() As Size
            Get
                Return thumbSize
            End Get
            Set(ByVal value As Size)
                thumbSize = value
                Fill()
            End Set
        End Property

        Public ReadOnly Property SelectedCount() As Integer
            Get
                Return MyBase.SelectedItems.Count
            End Get
        End Property

        Public Shadows ReadOnly Property SelectedItems() As List(Of ListItem)
            Get
                Dim items As New List(Of ListItem)
                For Each row As ListViewItem In MyBase.SelectedItems
                    items.Add(DirectCast(row.Tag, ListItem))
                Next
                Return items
            End Get
        End Property

        Public Sub GoUp()
            Dim parent As DirectoryInfo = Directory.GetParent(folder.TrimEnd(System.IO.Path.DirectorySeparatorChar))
            If parent IsNot Nothing Then CurrentFolder = parent.FullName
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Fill()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedCount = 1 AndAlso Directory.Exists(SelectedItems(0).Path) Then CurrentFolder = SelectedItems(0).Path
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent AfterSelectionChange(Me, New FileViewEventArgs)
        End Sub

        ''' <summary>
        ''' Lists the folders, then the files, of the current folder in the current style.
        ''' </summary>
        Private Sub Fill()
            If Not IsHandleCreated Then Return
            View = New View() {View.SmallIcon, View.List, View.LargeIcon, View.Details}(style)
            BeginUpdate()
            Items.Clear()
            smallIcons.Images.Clear()
            thumbnails.Images.Clear()
            thumbnails.ImageSize = New Size(Math.Min(Math.Max(thumbSize.Width, 1), 256), Math.Min(Math.Max(thumbSize.Height, 1), 256))
            Dim entries As New List(Of FileSystemInfo)
            Try
                Dim dir As New DirectoryInfo(folder)
                entries.AddRange(dir.GetDirectories())
                entries.AddRange(dir.GetFiles())
            Catch ex As Exception
            End Try
            For Each entry As FileSystemInfo In entries
                Dim row As ListViewItem = Items.Add(entry.Name, AddIcon(entry))
                row.Tag = New ListItem With {.DisplayName = entry.Name, .Path = entry.FullName}
                If TypeOf entry Is FileInfo Then
                    row.SubItems.Add(CType(entry, FileInfo).Length & " B")
                Else
                    row.SubItems.Add("")
                End If
                row.SubItems.Add(entry.LastWriteTime.ToString("g"))
            Next
            EndUpdate()
            RaiseEvent AfterFill(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Adds the entry's picture to both image lists and returns its index: the image itself in
        ''' the Thumbnails style, otherwise a plain folder or file sign.
        ''' </summary>
        Private Function AddIcon(ByVal entry As FileSystemInfo) As Integer
            Dim picture As Image = Nothing
            If style = ViewStyles.Thumbnails And TypeOf entry Is FileInfo Then
                Try
                    picture = Image.FromFile(entry.FullName)
                Catch ex As Exception
                End Try
            End If
            If picture Is Nothing Then
                picture = New Bitmap(32, 32)
                Using g As Graphics = Graphics.FromImage(picture)
                    If TypeOf entry Is DirectoryInfo Then
                        g.FillRectangle(Brushes.Goldenrod, 2, 8, 28, 20)
                    Else
                        g.FillRectangle(Brushes.White, 6, 2, 20, 28)
                        g.DrawRectangle(Pens.Gray, 6, 2, 20, 28)
                    End If
                End Using
            End If
            smallIcons.Images.Add(picture)
            thumbnails.Images.Add(picture)
            Return thumbnails.Images.Count - 1
        End Function
    End Class

End Namespace
