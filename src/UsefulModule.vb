' Fills the shared extensions list, matches an extension against a list ignoring case, takes the
' extension from a path and tells existing folders from existing files. ExecuteQuery and
' writeFullPaths load query results into the shared ds through da, clearing the target table
' first.
Module UsefulModule

    ''' <summary>
    ''' Fills indexes 0 to 11, so the shared array needs an upper bound of at least 11; repeated
    ''' entries are harmless because FindInstringArray stops at the first match.
    ''' </summary>
    Public Sub initializeExtensionsArray()
        extensions(0) = "jpg"
        extensions(1) = "png"
        extensions(2) = "gif"
        extensions(3) = "bmp"
        extensions(4) = "jpeg"
        extensions(5) = "tiff"
        extensions(6) = "png"
        extensions(7) = "tiff"
        extensions(8) = "jpg"
        extensions(9) = "png"
        extensions(10) = "jpg"
        extensions(11) = "png"
    End Sub

    ''' <summary>
    ''' Compares ignoring case, so "JPG" matches "jpg"; Nothing entries are skipped, and no match or
    ''' an empty array yields False.
    ''' </summary>
    Public Function FindInstringArray(ByVal extensions As String(), ByVal extension As String) As Boolean
        Dim exten As String
        For Each exten In extensions
            If (exten IsNot Nothing) Then
                If exten.ToLower = extension.ToLower Then
                    Return True
                End If
            End If
        Next
    End Function


    ''' <summary>
    ''' "C:\docs\report.final.PDF" gives "PDF" with case kept, "C:\v1.2\readme" gives NOTFOUND
    ''' because only the part after the last backslash is searched for a dot, and "a." gives an
    ''' empty string.
    ''' </summary>
    Public Function getFileExtension(ByVal filepath As String) As String
        Dim fileextension As String = "NOTFOUND"
        Dim filename As String
        Dim i As Integer
        Dim i2 As Integer

        ' if path is actually a directory...
        If IsFolderNotFile(filepath) = True Then
            Return "FOLDER"
        End If

        i2 = filepath.LastIndexOf("\")

        filename = filepath.Substring(i2 + 1)

        i = filename.LastIndexOf(".")

        If i <> -1 Then
            ' file does have something in extension...
            fileextension = filename.Substring(i + 1, filename.Length - i - 1)
        End If

        Return fileextension

    End Function

    ''' <summary>
    ''' True only when a folder exists at the path and no file does; a missing path is False here
    ''' and in IsFileNotFolder.
    ''' </summary>
    Public Function IsFolderNotFile(ByVal path As String) As Boolean
        If System.IO.Directory.Exists(path) = True And System.IO.File.Exists(path) = False Then
            Return True
        Else
            ' must be a file then ...
        End If
    End Function

    Public Function IsFileNotFolder(ByVal path As String) As Boolean
        If System.IO.Directory.Exists(path) = False And System.IO.File.Exists(path) = True Then
            Return True
        Else
        End If
    End Function

    ''' <summary>
    ''' On any exception the table stays cleared or partly filled and False is returned.
    ''' </summary>
    Public Function ExecuteQuery(ByVal tableName As String, ByVal sqlStr As String) As Boolean
        ExecuteQuery = True
        If ds.Tables.Item(tableName) IsNot Nothing Then ds.Tables(tableName).Clear()
        Try
            da.SelectCommand.CommandText = sqlStr
            da.Fill(ds, tableName)
        Catch exc As Exception
            ExecuteQuery = False
        End Try
    End Function


    ''' <summary>
    ''' Reloads the whole Node table, then stores each row's findNodeCompletePathWithID result in
    ''' Komplettpfad with quotes doubled, one update per row.
    ''' </summary>
    Private Sub writeFullPaths()
        Dim i As Integer
        sqlStr = "select * from NODE"
        cmd.Connection = conn
        If ds.Tables("Node") IsNot Nothing Then
            ds.Tables("Node").Rows.Clear()
        End If
        da.SelectCommand.CommandText = sqlStr
        da.Fill(ds, "Node")

        Dim amt_rows As Integer = ds.Tables("Node").Rows.Count()
        Dim komplettpfad As String
        MsgBox("putting fullpaths")
        For i = 0 To amt_rows - 1
            Dim id As String = ds.Tables("Node").Rows(i)("ID").ToString
            komplettpfad = findNodeCompletePathWithID(id)
            sqlStr = "Update Node set Komplettpfad = '" & Replace(komplettpfad, "'", "''") & "' where ID = " & id
            cmd.CommandText = sqlStr
            cmd.ExecuteNonQuery()
        Next
        MsgBox("Done putting fullpaths")
    End Sub
End Module
