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
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Environment.Exit(If(failed > 0, 1, 0))
    End Sub

    Private Sub Clicker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clicker.Tick
        For Each f As Form In Application.OpenForms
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

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception(what & " | said: " & String.Join(" / ", Said))
    End Sub

    ''' <summary>
    ''' Rows of the program's database for a query, through the program's own ExecuteQuery.
    ''' </summary>
    Public Function Rows(ByVal sql As String) As DataRowCollection
        Check(ExecuteQuery("testRows", sql), "query failed: " & sql)
        Return ds.Tables("testRows").Rows
    End Function
End Module
