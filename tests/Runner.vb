' Runs the tests on the UI thread and prints "N passed, N failed" on its last line. A timer answers
' the message boxes and dialogs as a user would, and keeps what they said.
Imports System.Reflection

Module Runner
    Public Answers As New Queue(Of String)
    Public Said As New List(Of String)
    Private WithEvents Clicker As New Timer With {.Interval = 40}

    <STAThread()> _
    Sub Main()
        Dim db As String = IO.Path.Combine(Application.StartupPath, "db", "docprofiling.mdb")
        If IO.File.Exists(db) Then IO.File.Delete(db)
        Clicker.Start()
        Dim passed, failed As Integer
        For Each test As MethodInfo In GetType(Tests).GetMethods(BindingFlags.Public Or BindingFlags.Static)
            Answers.Clear()
            Said.Clear()
            Try
                test.Invoke(Nothing, Nothing)
                passed += 1
                Console.WriteLine("pass " & test.Name)
            Catch ex As TargetInvocationException
                failed += 1
                Console.WriteLine("FAIL " & test.Name & ": " & ex.InnerException.ToString())
            End Try
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                f.Close()
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Environment.Exit(If(failed > 0, 1, 0))
    End Sub

    Private Sub Clicker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clicker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().OrderBy(Function(x) x.GetType().Name <> "MessageBoxForm").ToArray()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Said.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim wanted As String = If(Answers.Count > 0, Answers.Dequeue(), "OK")
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = wanted Then CType(c, Button).PerformClick() : Return
                Next
                Throw New Exception("no button " & wanted & " for: " & Said(Said.Count - 1))
            ElseIf f.Modal AndAlso f.Visible AndAlso Not TypeOf f Is FrmLogin Then
                Said.Add(f.Name & ": " & If(TypeOf f Is FrmMsgFilesDontExist, CType(f, FrmMsgFilesDontExist).txtFilenames.Text, ""))
                f.Close()
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lets the message loop run, so that pending events and timers fire.
    ''' </summary>
    Public Sub Pump(Optional ByVal ms As Integer = 200)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function Saw(ByVal text As String) As Boolean
        Return Said.Any(Function(m) m.Contains(text))
    End Function

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception(what & " | said: " & String.Join(" / ", Said))
    End Sub

    ''' <summary>
    ''' Rows of the program's database for a query, through the program's own ExecuteQuery.
    ''' </summary>
    Public Function Rows(ByVal sql As String) As DataRowCollection
        If ds.Tables.Contains("testRows") Then ds.Tables.Remove("testRows")
        Check(ExecuteQuery("testRows", sql), "query failed: " & sql)
        Return ds.Tables("testRows").Rows
    End Function

    ''' <summary>
    ''' Calls a method that the target does not make public, as its event or a hidden button would.
    ''' </summary>
    Public Sub CallHidden(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' FrmMain as the program shows it, made by My.Forms.
    ''' </summary>
    Public Function ShownMain() As FrmMain
        If Not My.Forms.FrmMain.Visible Then My.Forms.FrmMain.Show() : Pump()
        Return My.Forms.FrmMain
    End Function

    ''' <summary>
    ''' Adds a label with cmdAddAsChild, under parent or, answering Yes, at the top.
    ''' </summary>
    Public Function AddLabel(ByVal text As String, ByVal parent As TreeNode) As TreeNode
        Dim f As FrmMain = ShownMain()
        f.TreeView.SelectedNode = parent
        f.txtLabel.Text = text
        If parent Is Nothing Then Answers.Enqueue("Yes")
        f.cmdAddAsChild.PerformClick()
        Return If(parent Is Nothing, f.TreeView.Nodes(f.TreeView.Nodes.Count - 1), parent.LastNode)
    End Function

    ''' <summary>
    ''' FrmMain listing the files of a new label that holds a picture and a text file, the picture selected.
    ''' </summary>
    Public Function ListedPicture(ByVal text As String) As FrmMain
        Dim f As FrmMain = ShownMain()
        Dim label As TreeNode = AddLabel(text, Nothing)
        Dim folder As String = MakeFolder()
        applyLabelsToFile(IO.Path.Combine(folder, "b.png"), label.Tag)
        applyLabelsToFile(IO.Path.Combine(folder, "a.txt"), label.Tag)
        f.TreeView.SelectedNode = label
        Answers.Enqueue("Yes")
        f.cmdViewFiles.PerformClick()
        f.ListViewFiles.Items(0).Selected = True
        Return f
    End Function

    ''' <summary>
    ''' A folder with a text file, a picture and a subfolder holding another text file.
    ''' </summary>
    Public Function MakeFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "labeltest" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "sub"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "a.txt"), "a")
        IO.File.WriteAllText(IO.Path.Combine(folder, "sub", "c.txt"), "c")
        Dim picture As New Bitmap(40, 20)
        Graphics.FromImage(picture).FillRectangle(Brushes.Red, 0, 0, 20, 10)
        picture.Save(IO.Path.Combine(folder, "b.png"), Imaging.ImageFormat.Png)
        Return folder
    End Function
End Module
