Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports err = CalteTia.Business.MessageBoxEx

Namespace Controls
Public Class SqlServerTreeView
    Inherits TreeView

    Private WithEvents bkWrkr As BackgroundWorker

    Private _imgList As ImageList

    Public Sub New()

        Me.bkWrkr = New BackgroundWorker

        _imgList = New ImageList
        ' The "server" key must match ImageKey below, which gives every node this image by
        ' default.
        _imgList.Images.Add("server", My.Resources.Resources.server)
        Me.ImageList = _imgList
        Me.ImageKey = "server"

    End Sub

    Public Sub RefreshServerList()

        Me.Nodes.Clear()
        Me.Nodes.Add("Retrieving servers...")

        Me.Enabled = False ' Disable control when enumerating servers

        ' Throws if an enumeration is still running; the placeholder node stays until it
        ' completes.
        Me.bkWrkr.RunWorkerAsync() ' Initiate server enumeration operation

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkWrkr.DoWork
        ' Runs on a worker thread, so no control members here; the table returns through e.Result.
        Dim servers As DataTable = SqlDataSourceEnumerator.Instance.GetDataSources()
        e.Result = servers
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkWrkr.RunWorkerCompleted

        If e.Result Is Nothing Then
            Me.Text = "No servers found"
            Me.Enabled = True
            Return
        End If

        ' Remove placeholder text
        Me.Nodes.Clear()

        ' Every server hangs under this single root, which the handlers below keep expanded and
        ' unselectable.
        Dim rootNode As TreeNode = Me.Nodes.Add("Servers")

        Dim dv As New DataView(DirectCast(e.Result, DataTable))
        dv.Sort = "ServerName ASC"

        ' ToTable() copies the rows in the view's ServerName order.
        For Each server As DataRow In dv.ToTable().Rows

            If server("InstanceName").ToString() = "" Then
                rootNode.Nodes.Add(server("ServerName"))
            Else
                rootNode.Nodes.Add(server("ServerName").ToString() + "\" + server("InstanceName").ToString())
            End If

        Next

        ' With no servers the tree stays disabled, showing only the root.
        If rootNode.Nodes.Count > 0 Then
            Me.Enabled = True
            Me.ExpandAll()
        End If

    End Sub

    ''' <summary>
    ''' Only root nodes are custom-drawn, and only in OwnerDrawAll mode; the text starts past the
    ''' globe, so a 16-pixel globe shifts it 16 pixels right.
    ''' </summary>
    Protected Overrides Sub OnDrawNode(ByVal e As DrawTreeNodeEventArgs)

        'If draw mode is OwnerDrawAll AND this node is a ROOT level node
        If Me.DrawMode = TreeViewDrawMode.OwnerDrawAll AndAlso e.Node.Level = 0 Then

            'Color of text when node is selected
            Dim selectedTextColor As Color = e.Node.TreeView.BackColor

            'Color of text when node is de-selected
            Dim deSelectedTextColor As Color = e.Node.TreeView.ForeColor

            'Draw the root level node with an Image of a "globe"
            e.Graphics.DrawImage(My.Resources.Resources.globe, e.Bounds.X, e.Bounds.Y)

            'Draw the text of the root level node, starting the text next to the "globe"
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.TreeView.Font, New Point(e.Bounds.X + My.Resources.Resources.globe.Width, e.Bounds.Y), deSelectedTextColor, selectedTextColor)

            'Otherwise, let the system draw the node.
        Else
            e.DrawDefault = True
            MyBase.OnDrawNode(e)
        End If
    End Sub

    Private Sub SqlServerTreeView_BeforeCollapse( _
          ByVal sender As Object, _
          ByVal e As System.Windows.Forms.TreeViewCancelEventArgs _
          ) Handles Me.BeforeCollapse
        ' Keeps the root open so the server nodes stay visible.
        If e.Node.Level = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SqlServerTreeView_BeforeSelect( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.TreeViewCancelEventArgs _
        ) Handles Me.BeforeSelect
        ' Only server nodes can be picked; the root and the placeholder, both level 0, cannot.
        If e.Node.Level = 0 Then
            e.Cancel = True
        End If
    End Sub

End Class
End Namespace
