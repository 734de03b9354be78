' Lists the SQL Server instances found on the network in a combo box, searching on a background
' thread. The constructor starts the search at once. The DoWork handler returns the enumerator's
' table, and the completed handler sorts it by server name and fills the list. The control stays
' disabled until at least one entry exists.
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.ComponentModel

Namespace Controls
Public Class SqlServerComboBox
    Inherits ComboBox

    Private WithEvents bkWrkr As BackgroundWorker

    Public Sub New()
        Me.bkWrkr = New BackgroundWorker
        RefreshServerList()
    End Sub

    Public Sub RefreshServerList()

        ' Display placeholder text
        Me.Text = "Retrieving servers..."
        Me.Enabled = False ' Disable control when enumerating servers

        ' RunWorkerAsync throws if a search is still running, so wait for completion before
        ' refreshing again.
        Me.bkWrkr.RunWorkerAsync() ' Initiate server enumeration operation

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkWrkr.DoWork
        Dim servers As DataTable = SqlDataSourceEnumerator.Instance.GetDataSources()
        e.Result = servers
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkWrkr.RunWorkerCompleted

        If e.Result Is Nothing Then
            Me.Text = "No servers found"
            Return
        End If

        Me.Items.Clear()
        ' Remove placeholder text
        Me.Text = Nothing

        Dim dv As New DataView(DirectCast(e.Result, DataTable))
        dv.Sort = "ServerName ASC"

        For Each server As DataRow In dv.ToTable().Rows

            ' A row with an empty instance name shows just the server name, such as "DB1".
            ' Otherwise both are shown, such as "DB1\SQLEXPRESS".
            If server("InstanceName").ToString() = "" Then
                Me.Items.Add(server("ServerName"))
            Else
                Me.Items.Add(server("ServerName").ToString() + "\" + server("InstanceName").ToString())
            End If

        Next

        If Me.Items.Count > 0 Then
            Me.Enabled = True
        End If

    End Sub

End Class
End Namespace
