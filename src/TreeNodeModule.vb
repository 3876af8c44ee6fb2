' Searches, highlights and clears highlighting on WinForms tree nodes by their text, and renames
' or deletes node records by ID. Three tree helpers take either a TreeView, to start at its root
' nodes (tree mode), or one TreeNode, to start at that node (node mode), and skip the tree walk
' when both or neither are given. Highlighting sets the shared highlighted flag to True on a
' match, and UnHighlight sets it back to False. The database helpers reuse the shared sqlStr, da,
' ds, cmd and conn objects, and conn must be open before renameNode or deleteNode run
' ExecuteNonQuery.
Module TreeNodeModule
    ''' <summary>
    ''' Set to True by HighlightNodesWithTextInTree when a node matches, and reset to False at the
    ''' end of every UnHighlight call, nested ones included.
    ''' </summary>
    Public highlighted As Boolean

    ''' <summary>
    ''' Tries each root node in turn through findnodeWithText and returns the first result that is
    ''' not Nothing; with no match or an empty tree the function ends without a Return and yields
    ''' Nothing.
    ''' </summary>
    Public Function findNodeWithTextInTree(ByRef tree As System.Windows.Forms.TreeView, ByVal txt As String) As System.Windows.Forms.TreeNode
        Dim TheNode As System.Windows.Forms.TreeNode
        Dim rootNode As System.Windows.Forms.TreeNode

        For Each rootNode In tree.Nodes
            TheNode = findnodeWithText(rootNode, txt)
            If TheNode IsNot Nothing Then
                Return TheNode
            End If
        Next
    End Function


    ''' <summary>
    ''' Compares the node's own text exactly and returns the node on a match; otherwise each child
    ''' is searched the same way, and the first non-Nothing result is returned. With no hit the
    ''' function yields Nothing.
    ''' </summary>
    Public Function findnodeWithText(ByRef node As TreeNode, ByVal txt As String) As TreeNode
        Dim TheNode As TreeNode
        Dim child As TreeNode
        If node.Text = txt Then
            Return node
        End If

        If node.Nodes.Count > 0 Then
            For Each child In node.Nodes
                TheNode = findnodeWithText(child, txt)
                If TheNode IsNot Nothing Then
                    Return TheNode
                End If
            Next
        End If
    End Function

    Public Function findNoOfCheckedLabels(ByVal tree As System.Windows.Forms.TreeView) As Integer
        Dim node As System.Windows.Forms.TreeNode
        Dim TheNode As System.Windows.Forms.TreeNode

        For Each node In tree.Nodes
            If TheNode IsNot Nothing Then
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Looks only one level down and compares text exactly: tree mode scans the root nodes, node
    ''' mode scans TheNode's children. If both or neither are passed, no branch runs and Nothing is
    ''' returned, as it is when nothing matches.
    ''' </summary>
    Public Function findNodeInDirectChildrenOnlyWithText(ByVal txt As String, Optional ByRef tree As System.Windows.Forms.TreeView = Nothing, Optional ByRef TheNode As System.Windows.Forms.TreeNode = Nothing) As System.Windows.Forms.TreeNode
        Dim node As System.Windows.Forms.TreeNode

        If (tree IsNot Nothing) And (TheNode Is Nothing) Then
            For Each node In tree.Nodes
                If node.Text = txt Then
                    Return node
                End If
            Next
        End If

        If (tree Is Nothing) And (TheNode IsNot Nothing) Then
            For Each node In TheNode.Nodes
                If node.Text = txt Then
                    Return node
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Marks with yellow every node whose text fits the Like pattern "*" &amp; txt &amp; "*", so
    ''' txt "doc" gives "*doc*" and "My doc 1" matches; ?, # or [ inside txt act as Like wildcards.
    ''' Tree mode expands the whole tree, checks the roots itself, then hands each root's child to
    ''' node mode, which checks that node and recurses into its children.
    ''' </summary>
    Public Sub HighlightNodesWithTextInTree(ByVal txt As String, Optional ByRef tree As System.Windows.Forms.TreeView = Nothing, Optional ByRef TheNode As System.Windows.Forms.TreeNode = Nothing)
        Dim node2 As System.Windows.Forms.TreeNode
        Dim node As System.Windows.Forms.TreeNode



        If (tree IsNot Nothing) And (TheNode Is Nothing) Then
            tree.ExpandAll()
            For Each node In tree.Nodes
                If node.Text Like "*" & txt & "*" Then
                    node.BackColor = Color.Yellow
                    ' A search that finds nothing does not reset the flag, so an earlier True
                    ' value stays.
                    highlighted = True
                End If
                If node.Nodes.Count > 0 Then
                    For Each node2 In node.Nodes
                        HighlightNodesWithTextInTree(txt, , node2)
                    Next
                End If
            Next
        End If

        If (tree Is Nothing) And (TheNode IsNot Nothing) Then
            If TheNode.Text Like "*" & txt & "*" Then
                TheNode.BackColor = Color.Yellow
                highlighted = True
            End If
            If TheNode.Nodes.Count > 0 Then
                For Each node In TheNode.Nodes
                    HighlightNodesWithTextInTree(txt, , node)
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns Gray and Yellow backgrounds back to White and leaves any other colour as it is. Each
    ''' node-mode call covers the node and its children, then recurses on the grandchildren, so each
    ''' level is checked once; tree mode checks the roots and recurses on their children.
    ''' </summary>
    Public Sub UnHighlight(Optional ByRef tree As System.Windows.Forms.TreeView = Nothing, Optional ByRef TheNode As System.Windows.Forms.TreeNode = Nothing)
        Dim node As System.Windows.Forms.TreeNode
        Dim node2 As System.Windows.Forms.TreeNode

        If (tree IsNot Nothing) And (TheNode Is Nothing) Then
            For Each node In tree.Nodes
                If node.BackColor = Color.Gray Or node.BackColor = Color.Yellow Then
                    node.BackColor = Color.White
                End If
            Next

            For Each node In tree.Nodes
                If node.Nodes.Count > 0 Then
                    For Each node2 In node.Nodes
                        UnHighlight(, node2)
                    Next
                End If
            Next
        End If

        If (tree Is Nothing) And (TheNode IsNot Nothing) Then
            If TheNode.BackColor = Color.Gray Or TheNode.BackColor = Color.Yellow Then
                TheNode.BackColor = Color.White
            End If
            For Each node In TheNode.Nodes
                If node.BackColor = Color.Gray Or node.BackColor = Color.Yellow Then
                    node.BackColor = Color.White
                End If
            Next
            For Each node In TheNode.Nodes
                If node.Nodes.Count > 0 Then
                    For Each node2 In node.Nodes
                        UnHighlight(, node2)
                    Next
                End If
            Next
        End If
        ' Runs after every call, nested ones included, even when both or neither arguments were
        ' given.
        highlighted = False
    End Sub


    ''' <summary>
    ''' Updates the Label only if a select first finds the row with this ID, so an unknown ID runs
    ''' no update.
    ''' </summary>
    Public Sub renameNode(ByVal nodeID As Integer, ByVal newLabel As String)

        sqlStr = "Select * from Node where ID = " & nodeID
        ' Fill can add to rows already in the table, so old rows are cleared first to make the
        ' Count test reflect only this ID.
        If (ds.Tables("NodesToRename") IsNot Nothing) Then
            ds.Tables("NodesToRename").Rows.Clear()
        End If


        da.SelectCommand.CommandText = sqlStr
        da.Fill(ds, "NodesToRename")

        If ds.Tables("NodesToRename").Rows.Count <> 0 Then
            ' Doubling single quotes keeps the label inside the SQL literal: Bob's becomes
            ' 'Bob''s'.
            sqlStr = "Update  Node set Label = '" & Replace(newLabel, "'", "''") & "' where ID = " & nodeID
            cmd.Connection = conn
            cmd.CommandText = sqlStr
            cmd.ExecuteNonQuery()
        End If

    End Sub

    ''' <summary>
    ''' Deletes by ID without checking for the row first; an unknown ID affects no rows.
    ''' </summary>
    Public Sub deleteNode(ByVal nodeID As Integer)
        sqlStr = "delete from Node where ID = " & nodeID
        cmd.Connection = conn
        cmd.CommandText = sqlStr
        cmd.ExecuteNonQuery()
    End Sub

End Module
