' Shared state and helpers that the forms call for database work, tree building, labelling and
' startup checks. One connection, one OleDbDataAdapter and one DataSet live at module level, and
' most methods rewrite the adapter's SelectCommand text and then fill their own named DataTable.
' openConnection must run first, because it opens conn and creates da, which getfileID,
' populateTree, applyLabelExists and the path lookup all depend on. Folder labelling recurses down
' to applyLabelsToFile, which looks up or creates the file row before inserting a filenode link.
' The remaining helpers walk TreeView nodes to count them, or read config text files and
' application settings.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Module PublicModule
#Region "Declaration Area"
    Sub initialize()
        initializeExtensionsArray()

    End Sub
    ''' <summary>
    ''' connStr is rebuilt on every openConnection call, and sql holds the last query text built by
    ''' makeNewDataAdapter or applyLabelExists.
    ''' </summary>
    Public connStr, sql As String
    ''' <summary>
    ''' Created once by makeNewDataAdapter and then shared, so each method overwrites its
    ''' CommandText and parameters, and no caller can rely on the text surviving another call.
    ''' </summary>
    Public da As OleDbDataAdapter
    Public conn As New OleDbConnection
    Public cmd As New OleDbCommand
    ''' <summary>
    ''' Holds the named tables filled here (fileID, MaxLevel, nodes, nodesTmp, TmpParentID,
    ''' TblfileNode), each reused and cleared on later calls.
    ''' </summary>
    Public ds As New DataSet
    Public sqlStr As String
    Public myImg As Image
    Public MyImgList As New ImageList
    ''' <summary>
    ''' Overwritten by findNodeCountInTree, ParseTree and the checked-ID search, so it only holds
    ''' the result of the most recent call.
    ''' </summary>
    Public nodecount As Integer
    Public serverName As String
    Public extensions(1000) As String
    Public dbName As String
    Public dbPath As String
    ''' <summary>
    ''' Set by ParseTree when the FindChecked action is used.
    ''' </summary>
    Public checkedCount As Integer
    Public checkedArray() As Integer
    ''' <summary>
    ''' Becomes True only after conn.Open succeeds.
    ''' </summary>
    Public globalConnectionAlreadyOpen As Boolean
    ''' <summary>
    ''' Guard that makes makeNewDataAdapter build da only once, even if openConnection runs again.
    ''' </summary>
    Public globalDataAdapterInitialized As Boolean
    ''' <summary>
    ''' ParseTree compares its integer action argument against these values.
    ''' </summary>
    Public Enum ParseActions
        FindChecked = 1
        Count = 2
        FindText = 3
        FindID = 4
    End Enum
#End Region


#Region "Initialization of the connection to the Database"
    Sub openConnection()
        'It is wise always to close the connection after you
        'have used it. 
        Dim dbFile As String = Application.StartupPath + "\db\docprofiling.mdb"
        ' Points Jet at docprofiling.mdb in the db subfolder of the startup folder.
        connStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + dbFile + _
        ";User ID=Admin;Password="
        conn.ConnectionString = connStr

        ' An open failure is only shown in a message box; execution still reaches
        ' makeNewDataAdapter, so da exists even when the connection is closed.
        Try
            conn.Open()
            globalConnectionAlreadyOpen = True
        Catch ex As System.Data.OleDb.OleDbException
            MsgBox("ex.Message: " + ex.Message + vbCrLf + "ex.Type" + ex.GetType().ToString)
        Catch ex As Exception
            MsgBox("ex.Message" & ex.Message & VbNewLine & "ex.Type" & ex.GetType().ToString)
        Finally
        End Try
        makeNewDataAdapter()
    End Sub
    'Used to make a data adapter and set it up for quick fills all over the application. 
    Sub makeNewDataAdapter()
        Try
            ' On a repeated call the first adapter is kept, which still works because conn is the
            ' same module-level object.
            If Not globalDataAdapterInitialized Then
                sql = "SELECT * FROM Node "
                ' The initial SELECT text is replaced by each method before it fills.
                da = New OleDbDataAdapter(sql, conn)
                globalDataAdapterInitialized = True
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region
    'Utility function to clear a table before a refill on a DS. 
    Sub ClearTable(ByVal TableName As String)
        ' Indexing the collection by name yields Nothing until some fill has created the table,
        ' hence the guard.
        If Not ds.Tables(TableName) Is Nothing Then
            ds.Tables(TableName).Clear()
        End If

    End Sub
    'Returns the ID for the file, given the path.
    'Since the path is the unique constraint this is 
    'the value that is used to find the ID and its seen by 
    'the user.
    Function getfileID(ByVal path As String) As Integer
        ' OLE DB binds ? placeholders by position, so the "@filepath" name below only labels the
        ' value.
        sqlStr = "select ID from file where filepath = ?"
        da.SelectCommand.CommandText = sqlStr
        da.SelectCommand.Parameters.Clear()
        ' If(path, "") turns a Nothing path into an empty string, so a parameter value is always
        ' supplied.
        da.SelectCommand.Parameters.AddWithValue("@filepath", If(path, ""))

        ' Without clearing, Fill would append to old rows and the Rows.Count check below would see
        ' earlier results.
        If Not ds.Tables("fileID") Is Nothing Then
            'if there is a prevoius table cleared out so the new count will be accurate.
            ds.Tables("fileID").Rows.Clear()

        End If
        Try
            da.Fill(ds, "fileID")
        Finally
            ' Parameters are cleared even on failure so later concatenated queries on the shared
            ' SelectCommand carry no leftover parameter.
            da.SelectCommand.Parameters.Clear()
        End Try
        ' An unknown path is inserted and then looked up again; for example, a new path gives 0
        ' rows, createAndGetFileID inserts it, and the second getfileID call finds the row and
        ' returns its ID.
        If ds.Tables("fileID").Rows.Count = 0 Then
            Return createAndGetFileID(path)
        Else

            ' The ID is read as a string and converted implicitly to the Integer return type.
            Return ds.Tables("fileID").Rows(0).Item(0).ToString
        End If
    End Function
#Region "Affect Files Function: Create and get file ID"
    'Creates the file entry and then calls the getFileID to 
    'return the new id of the file.
    Function createAndGetFileID(ByVal path As String) As Integer
        sqlStr = "insert into file(filepath) values (?)"
        cmd.CommandText = sqlStr
        cmd.Connection = conn
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@filepath", If(path, ""))
        Try
            cmd.ExecuteNonQuery()
        Finally
            cmd.Parameters.Clear()
        End Try
        ' Mutual recursion with getfileID, which ends once the insert has created the row; an
        ' insert error propagates from ExecuteNonQuery after the Finally clears the parameters.
        Return getfileID(path)
    End Function
#End Region

#Region "Add Files to Node"
    Function getNodeID(ByRef node As TreeNode) As Integer
        Dim mystring As String
        mystring = node.Tag
    End Function
    'Puts the files in the file Table pertaining to a particular node into the listview. 
    Sub addFilesToListView(ByVal theListView As ListView, ByVal tableName As String)
        theListView.Items.Clear()

    End Sub
    'Inserts a relation in to the link table between the file and the node. 
    Sub insertFileNode(ByVal fileID As Integer, ByVal nodeID As Integer)
        'HERE YOU ARE NOT LOOKING FOR A RECORD SET 
        'You are using this to reprsent a one to many 
        'LINK with a middle TABLE which will contain 
        'this maping.

        sqlStr = "Insert into filenode (fileID, nodeID) values (" & fileID & "," & nodeID & ")"
        cmd.CommandText = sqlStr
        cmd.Connection = conn
        ' Runs on the shared cmd and conn, so the connection must already be open.
        cmd.ExecuteNonQuery()
    End Sub
#End Region

#Region "Populate Tree"
    ''' <summary>
    ''' Builds the tree in two passes: level-0 rows become roots with their direct children added,
    ''' then for each level 1 to maxLevel every row at that level is found in the tree and its
    ''' children are added. Example: A(1) &gt; B(2) &gt; C(3) gives root A with child B, then level
    ''' 1 finds B and adds C, then level 2 finds C and adds nothing.
    ''' </summary>
    Sub populateTree(ByVal treeview As TreeView)
        Dim nodeID As String
        Dim maxLevel, i As Integer
        Dim node As TreeNode
        treeview.Nodes.Clear()
        da.SelectCommand.CommandText = "SELECT max(nLevel) from Node"
        Dim tmpDr As DataRow

        Dim label As String
        Try

            ClearTable("MaxLevel")
            da.Fill(ds, "MaxLevel")
            If ds.Tables("MaxLevel").Rows.Count <> 0 Then
                ' Row 0 holds the MAX aggregate; Val turns its string form into a number, and the
                ' empty string of an empty table into 0.
                maxLevel = Val(ds.Tables("MaxLevel").Rows(0).Item(0).ToString)
            Else
                maxLevel = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

        ' Ordering by nLevel first keeps roots and each level's rows grouped in the order the
        ' passes expect.
        da.SelectCommand.CommandText = "SELECT * FROM Node order by nLevel, nIndex, nParentLevel, nParentIndex"

        If Not ds.Tables("nodes") Is Nothing Then
            'if there is a prevoius table cleared out so the new count will be accurate.
            ds.Tables("nodes").Clear()

        End If
        Try
            da.Fill(ds, "nodes")
            'Add the first level - level zero
            For Each tmpDr In ds.Tables("nodes").Rows
                ' The string value is compared with a number through VB's implicit conversion.
                If tmpDr.Item("nLevel").ToString() = 0 Then
                    node = New TreeNode

                    nodeID = tmpDr.Item("ID").ToString()
                    label = tmpDr.Item("Label").ToString()
                    node.Tag = nodeID
                    node.Text = label
                    treeview.Nodes.Add(node)
                    populateNode(node)
                End If
            Next
            'Add the rest of the nodes until we get to the max level that the table contains. 
            For i = 1 To maxLevel
                For Each tmpDr In ds.Tables("nodes").Rows
                    If tmpDr.Item("nLevel").ToString() = i Then
                        nodeID = tmpDr.Item("ID").ToString()
                        label = tmpDr.Item("Label").ToString()
                        ' Each root subtree is searched for the row's ID, and a node is populated
                        ' only where a match is found.
                        For Each node In treeview.Nodes
                            node = findnodeWithID(node, nodeID)
                            If Not node Is Nothing Then
                                populateNode(node)
                            End If
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try


    End Sub
    'Adds the subnodes of node in the treeview.
    Sub populateNode(ByRef node As TreeNode)
        Dim parentint As Integer = node.Tag

        ' Children are selected by parentid equal to the node's Tag, which holds the ID string
        ' assigned when the node was created.
        da.SelectCommand.CommandText = "SELECT * FROM Node where parentid = " & node.Tag & " order by nLevel, nIndex, nParentLevel, nParentIndex"
        Dim tmpdr As DataRow

        Dim nodeID As String
        Dim label As String
        Dim tmpNode As TreeNode
        Dim rowCount As Integer

        If Not ds.Tables("nodesTmp") Is Nothing Then
            ds.Tables("nodesTmp").Clear()

        End If
        ' Add the nodes that are in the child table to the tree. 
        Try
            da.Fill(ds, "nodesTmp")
            rowCount = ds.Tables("nodesTmp").Rows.Count
            If rowCount <> 0 Then
                For Each tmpdr In ds.Tables("nodesTmp").Rows
                    tmpNode = New TreeNode
                    nodeID = tmpdr.Item("ID").ToString()
                    label = tmpdr.Item("Label").ToString()
                    tmpNode.Tag = nodeID
                    tmpNode.Text = label
                    ' Children are appended in the query's order, so sibling order follows nIndex
                    ' within a level.
                    node.Nodes.Add(tmpNode)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try


    End Sub
    'Used to find a node in the tree by id. this function return that node. 
    Function findNodeInTree(ByRef tree As TreeView, ByVal tag As String) As TreeNode
        ' Returns the first match across the root subtrees, or Nothing (the function default) when
        ' no node carries that tag.
        Dim returnedNode, node As TreeNode
        For Each node In tree.Nodes
            returnedNode = findnodeWithID(node, tag)
            If Not returnedNode Is Nothing Then
                Return returnedNode
            End If
        Next

    End Function
    'Used to find a node in the tree by id. this function return that node. 
    Function findnodeWithID(ByRef node As TreeNode, ByVal tag As String) As TreeNode

        ' Depth-first search where Tag is compared as a string with the requested ID.
        If node.Tag = tag Then
            Return node
        Else
            If node.Nodes.Count > 0 Then
                Dim tmpNode, foundNode As TreeNode
                For Each tmpNode In node.Nodes

                    foundNode = findnodeWithID(tmpNode, tag)
                    If Not foundNode Is Nothing Then

                        Return foundNode

                    End If

                Next
            End If
        End If

    End Function
    ''' <summary>
    ''' Walks up parent links from the given ID, prepending each Label, so C(parent 2) → B(parent 1)
    ''' → A(parent -1) gives "A -&gt; B -&gt; C". A missing row prefixes the "[Gebrochen]" marker
    ''' and returns, and after 101 steps the loop exits and the function returns Nothing.
    ''' </summary>
    Function findNodeCompletePathWithID(ByVal tag As String) As String
        Dim i As Integer = 0
        Dim tmpID, tmpString, mypath As String
        tmpID = tag
        mypath = ""
        Do While i <= 100
            If Not ds.Tables("TmpParentID") Is Nothing Then
                'if there is a prevoius table cleared out so the new count will be accurate.
                ds.Tables("TmpParentID").Rows.Clear()

            End If
            sqlStr = "select ID, parentID, Label from Node where ID = " & tmpID
            da.SelectCommand.CommandText = sqlStr
            da.Fill(ds, "TmpParentID")
            If ds.Tables("TmpParentID").Rows.Count > 0 Then

                tmpString = ds.Tables("TmpParentID").Rows(0).Item("Label").ToString()
                'this is the title
                If Trim(mypath) = "" Then
                    mypath = tmpString
                Else
                    mypath = tmpString & " -> " & mypath
                End If

                ' parentID -1 marks a root and ends the walk.
                If ds.Tables("TmpParentID").Rows(0).Item("parentID").ToString() = -1 Then
                    Return mypath
                Else
                    tmpID = ds.Tables("TmpParentID").Rows(0).Item("parentID").ToString()
                End If
            Else
                mypath = "[Gebrochen] -> " + mypath
                Return mypath
            End If

        Loop

    End Function
    'Finds the number of nodes currently present in the treeview.
    Function findNodeCountInTree(ByRef tree As TreeView) As Integer
        ' Counts roots plus all descendants; for example, one root with two children, one of which
        ' has a child, gives 1 + (2 + 1) = 4.
        Dim node As TreeNode
        nodecount = 0
        For Each node In tree.Nodes
            nodecount = nodecount + 1
            nodecount = nodecount + findNodeChildCount(node)
        Next
        Return nodecount

    End Function
    'Finds the number of children a particular node has. code is recursive. 
    Function findNodeChildCount(ByRef node As TreeNode) As Integer
        Dim tmpnode As TreeNode
        If node.Nodes.Count > 0 Then
            ' The function name serves as an accumulator starting at 0: direct children are added,
            ' then each child's own descendant count recursively.
            findNodeChildCount = findNodeChildCount + node.Nodes.Count
            For Each tmpnode In node.Nodes
                findNodeChildCount = findNodeChildCount + findNodeChildCount(tmpnode)
            Next
        End If

    End Function
#End Region

    ''' <summary>
    ''' Labels every file under the folder with the node, recursing into subfolders; any exception
    ''' ends processing of that folder's remaining entries and shows its message.
    ''' </summary>
    Public Sub applyLabelsToFolder(ByVal path As String, ByVal NodeID As Integer)
        Dim cdir As New System.IO.DirectoryInfo(path)
        Try
            Dim mfiles() As System.IO.FileInfo
            mfiles = cdir.GetFiles()
            Dim fsi(), fs As System.IO.FileSystemInfo
            fsi = cdir.GetFileSystemInfos


            For Each fs In fsi
                If IsFolderNotFile(fs.FullName) Then
                    applyLabelsToFolder(fs.FullName, NodeID)

                Else
                    If IsFileNotFolder(fs.FullName) Then
                        applyLabelsToFile(fs.FullName, NodeID)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Public Sub applyLabelsToFile(ByVal path As String, ByVal nodeID As Integer)
        ' The file row is looked up or created before the checks below, so even a skipped path
        ' gets a file entry.
        Dim fileID As Integer = PublicModule.getfileID(path)

        ' Inserts only when no filenode link exists yet and the path does not start with "::", so
        ' repeating the call on the same file and node adds nothing.
        If applyLabelExists(nodeID, fileID) = False And Not path Like "::*" Then
            sqlStr = "Insert into fileNode(nodeID, fileID) values (" & nodeID & "," & fileID & ")"
            cmd.CommandText = sqlStr
            cmd.Connection = conn
            cmd.ExecuteNonQuery()
        Else
            ' No insert happens here; sqlStr just holds marker text.
            sqlStr = "already exists"
        End If


    End Sub
    ''' <summary>
    ''' The Integer IDs arrive converted to String and are concatenated into the query.
    ''' </summary>
    Function applyLabelExists(ByVal nodeID As String, ByVal fileID As String) As Boolean
        sql = "select * from filenode where nodeID = " & nodeID & " and fileID = " & fileID
        If Not ds.Tables("TblfileNode") Is Nothing Then
            ds.Tables("TblfileNode").Clear()
        End If
        da.SelectCommand.CommandText = sql
        da.Fill(ds, "TblfileNode")
        ' Any row at all means the node-file link is already present.
        If ds.Tables("TblfileNode").Rows.Count = 0 Then
            Return False

        Else
            Return True
        End If

    End Function

#Region "Read Text From File"
    ''' <summary>
    ''' Reads the whole file and keeps only the last line in serverName. An empty file returns
    ''' Nothing, and a missing file throws from the constructor, which sits outside the Try.
    ''' </summary>
    Function ReadServerNameFromFile() As String
        Dim myPath As String
        myPath = Application.StartupPath + "\Config\Config.txt"
        Dim sr As StreamReader = New StreamReader(myPath)
        Try
            Do
                serverName = sr.ReadLine()
            Loop While sr.Peek() <> -1
        Catch ex As Exception
            MsgBox("Bitte Verbinden Sie mit Server")
        Finally
            sr.Close()
        End Try
        Return serverName
    End Function
    ''' <summary>
    ''' Works like ReadServerNameFromFile but reads DB.txt; it also stores the last line in
    ''' serverName.
    ''' </summary>
    Function readDBNameFromFile() As String
        Dim myPath As String
        myPath = Application.StartupPath + "\Config\DB.txt"
        Dim sr As StreamReader = New StreamReader(myPath)
        Try
            Do
                serverName = sr.ReadLine()
            Loop While sr.Peek() <> -1
        Catch ex As Exception

            MsgBox("Bitte Verbinden Sie mit Server")
        Finally
            sr.Close()
        End Try
        Return serverName

    End Function
#End Region

#Region "Parse Tree, find nodes and counts"
    'Parses and returns the tree based on the action passed to the method.
    'Action 1 counts the checked nodes in the checkedCount variable
    'Action 2 finds the number of nodes in the treeview. 
    Function ParseTree(ByRef tree As TreeView, ByVal action As Integer) As String
        Dim node As TreeNode
        nodecount = 0
        checkedCount = 0
        For Each node In tree.Nodes
            ' FindChecked looks only at top-level nodes, and its result goes into checkedCount
            ' rather than the return value.
            If action = ParseActions.FindChecked Then
                If node.Checked Then
                    checkedCount = checkedCount + 1
                End If
            ElseIf action = ParseActions.Count Then
                nodecount = nodecount + 1
                nodecount = nodecount + findNodeChildCount(node)
            End If
        Next
        If action = ParseActions.Count Then Return nodecount


    End Function

    ''' <summary>
    ''' Counts all descendants of the node (direct children plus their subtrees via
    ''' findNodeChildCount) and returns the total as a String.
    ''' </summary>
    Function ParseNodeAndSubNodes(ByRef node As TreeNode) As String
        Dim tmpNode As TreeNode
        Dim count As Integer
        If node.Nodes.Count > 0 Then
            count = count + node.Nodes.Count
            For Each tmpNode In node.Nodes

                count = count + findNodeChildCount(tmpNode)

            Next
        End If
        Return count

    End Function
    'finds the checkedCount as well as populates an array with all of the ids of the nodes in the treeview list
    'that are checked. 
    Function findCheckedCountAndPopulateArrayWithCheckedIDsInTree(ByRef tree As TreeView, ByRef checkedArray As List(Of Integer)) As Integer
        Dim node As TreeNode

        nodecount = 0
        For Each node In tree.Nodes
            ' Each checked root's Tag (its ID) is added to the list, and its checked children below.
            If node.Checked Then
                nodecount = nodecount + 1
                checkedArray.Add(node.Tag)
            End If
            nodecount = nodecount + _
            findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree(node, checkedArray)
        Next
        findCheckedCountAndPopulateArrayWithCheckedIDsInTree = nodecount

    End Function
    'finds the checkedCount as well as populates an array with all of the ids of the nodes in the treeview list
    'that are checked for the subnodes. 
    Function findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree(ByRef node As TreeNode, ByRef checkedArray As List(Of Integer)) As Integer
        Dim tmpnode As TreeNode
        If node.Nodes.Count > 0 Then
            ' Counts and lists each checked child, then each child's checked descendants.
            For Each tmpnode In node.Nodes
                If tmpnode.Checked Then
                    findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree = findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree + 1
                    checkedArray.Add(tmpnode.Tag)
                End If
                findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree = _
                findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree + findCheckedChildCountAndPopulateArrayWithCheckedIDsInTree(tmpnode, checkedArray)

            Next

        End If


    End Function

#End Region

#Region "Usage and installations tracking"
    'Tracks the time that a user of the system is using the system. 
    Function ReadUsageFromFile() As Boolean

        Dim daysleft As Integer
        Dim msg As String
        Dim daysUsed As Integer

        ' A fixed placeholder value in settings marks "not yet installed", and the first run
        ' replaces it with today.
        If My.Settings.InstallationDate = "01.01.1980" Then
            My.Settings.InstallationDate = Today.Date
        End If

        Dim dtInstallationDate As Date = My.Settings.InstallationDate
        ' TotalDaysToUse is read from application settings, so the trial length is set there, not
        ' in code.
        Dim TotalNumberOfDaysTheUsersCanUse As Integer = My.Settings.TotalDaysToUse
        Dim ts As TimeSpan = Now.Subtract(dtInstallationDate)
        ' TimeSpan.Days keeps only whole days, so a partial day does not count.
        daysUsed = ts.Days
        daysleft = TotalNumberOfDaysTheUsersCanUse - daysUsed
        ' With 30 allowed days, day 30 still returns True with 0 days left, and day 31 returns
        ' False.
        If (daysUsed > TotalNumberOfDaysTheUsersCanUse) Then
            msg = "Sie haben mehr als " & TotalNumberOfDaysTheUsersCanUse & " Tage das Software benutzt." + ControlChars.NewLine
            MsgBox(msg, MsgBoxStyle.Information)
            Return False
        Else
            msg = "Sie haben noch " & daysleft & " Tage unsere Software benutzen zu können"
            MsgBox(msg, MsgBoxStyle.Information)
            Return True
        End If

    End Function


#End Region

    Sub initializeMajorTables()
    End Sub

End Module
