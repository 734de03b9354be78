' Refreshes the tree's server list when the form loads, enables OK only while a node below the
' root level is selected, and exposes that node's text as the chosen server.
Imports System.Windows.Forms
Public Class ServerSelector
    Public ReadOnly Property SelectedServer As String
        Get
            Return Me.tvwSqlServer.SelectedNode.Text
        End Get
    End Property

    Private Sub SqlServerTreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSqlServer.AfterSelect
        ' A level 0 node is at the root of the tree, so selecting one leaves OK disabled.
        If (Me.tvwSqlServer.SelectedNode IsNot Nothing) AndAlso (Me.tvwSqlServer.SelectedNode.IsSelected) AndAlso (Me.tvwSqlServer.SelectedNode.Level > 0) Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If
    End Sub

    Private Sub ServerSelector_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.tvwSqlServer.RefreshServerList()
    End Sub
End Class
