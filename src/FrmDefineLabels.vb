' Adds a labelled child under the selected tree node, or, after a Yes to the prompt, saves it with
' parent ID -1. The handler reads the highest stored ID into the maxNodeID table, tags the new
' node with that ID plus one, and inserts its row.
Imports System.Drawing.Graphics
Public Class FrmDefineLabels

    
    Private Sub cmdAddSameLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSameLevel.Click
        Dim childLevel As Integer
        Dim newLabel As String
        Dim nIndex As Integer
        Dim parentID As String

        Dim NewNode As TreeNode
        Dim ParentNode As TreeNode
        Dim results As Microsoft.VisualBasic.MsgBoxResult
        If Not TreeView.SelectedNode Is Nothing Then
            ParentNode = TreeView.SelectedNode
            parentID = If(TreeView.SelectedNode.Tag, "-1")
        Else
            ' Only Yes continues; No or Cancel changes neither tree nor database.
            results = MsgBox("You have not selected any node." & vbNewLine & "Do you want to add a top level node ?", MsgBoxStyle.YesNoCancel)
            If results = vbYes Then
                TreeView.Select()
                ParentNode = TreeView.SelectedNode
                parentID = "-1"
            Else
                Exit Sub
            End If
        End If

        NewNode = New TreeNode
        sql = "select max(ID) from NODE"
        da.SelectCommand.CommandText = sql
        If Not ds.Tables("maxNodeID") Is Nothing Then
            ' Fill appends rows, so clearing keeps the fresh maximum in Rows(0).
            ds.Tables("maxNodeID").Clear()
        End If
        da.Fill(ds, "maxNodeID")
        ' Example: a level-0 parent with three children and stored maximum 14 gives Tag "15",
        ' nIndex 3, nLevel 2, nParentLevel 1.
        childLevel = ParentNode.Level + 1
        newLabel = txtLabel.Text
        nIndex = ParentNode.Nodes.Count

        Me.Tag = Val(ds.Tables("maxNodeID").Rows(0).Item(0).ToString)
        NewNode.Tag = CStr(CInt(Me.Tag + 1))
        NewNode.Text = newLabel
        ParentNode.Nodes.Add(NewNode)
        ParentNode.Expand()
        ParentNode.LastNode.BackColor = Color.LightGray
        ParentNode.LastNode.ForeColor = Color.Green
        ' Single quotes in the label are doubled so the text stays inside its SQL literal.
        sql = "insert into node(label, nLevel, nIndex, nParentLevel, ParentID) values ('" & newLabel.Replace("'", "''") & "'," & childLevel + 1 & "," & nIndex & "," & childLevel & "," & parentID & ")"
        cmd.CommandText = sql
        cmd.Connection = conn
        cmd.ExecuteNonQuery()
        
    End Sub

    Private Sub FrmDefineLabels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
