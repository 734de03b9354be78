' Polls a SQL Server until it answers a query against master, showing status text while it waits.
' A timer starts the background worker whenever the worker is idle, and the worker runs
' CheckForServerConnection. That method stores a message in the shared stat field and reports
' progress, so the UI thread copies stat into the status box. A true result closes the form. Abort
' cancels the worker and returns Abort, while Change Server swaps the connection string and
' rebuilds the command.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Threading

Public Class WaitForServerLoad

    ''' <summary>
    ''' Built by CreateSQLCommand against master, so it must be rebuilt whenever
    ''' ServerConnectionString changes.
    ''' </summary>
    Private cmd As IDbCommand
    Public ServerConnectionString As String
    ''' <summary>
    ''' Written on the worker thread and read on the UI thread in ProgressChanged and Load.
    ''' </summary>
    Public stat As String

    Public Sub New(connString As String)
        Me.InitializeComponent()
        ServerConnectionString = connString
        ' Builds the query command for the initial connection string before any tick can start the
        ' worker.
        CreateSQLCommand()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Skipping ticks while the worker is busy keeps one check running at a time, since
        ' RunWorkerAsync on a busy worker throws InvalidOperationException.
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync(Me.ServerConnectionString)
        End If
    End Sub

    Public Function CheckForServerConnection() As Boolean
        Try
            Dim _builder As New Data.SqlClient.SqlConnectionStringBuilder(ServerConnectionString)
            ' Connecting to master checks that the server is available whatever catalog the
            ' supplied string names.
            _builder.InitialCatalog = "master"
            Dim wasConnected As Boolean = GenericDbModel(Of SqlConnection).TryConnection(_builder.ConnectionString)
            If wasConnected Then
                Try
                    'Run the command
                    Dim dt As Data.DataTable = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd, False)
                    ' A row comes back only when tempdb is listed in sys.databases, which is taken
                    ' as the sign that the server is loaded.
                    If dt.Rows.Count > 0 Then
                        stat = "Connected!"
                        Return True
                    Else
                        stat = "Server not loaded."
                        Return False
                    End If
                Catch ex As Exception
                    stat = "Server not loaded."
                    Return False
                End Try

            Else
                stat = "Server not loaded."
                Return False
            End If
        Catch ex As Exception
            stat = ex.Message
            Return False
        Finally
            ' Reporting through the worker makes ProgressChanged update txtStatus on the UI
            ' thread, and the IsBusy check lets this method be called without a running worker.
            If BackgroundWorker1.IsBusy Then
                BackgroundWorker1.ReportProgress(1)
            End If
        End Try
    End Function

    Private Sub btnAbort_Click(sender As System.Object, e As System.EventArgs) Handles btnAbort.Click
        Me.Timer1.Enabled = False
        If Me.BackgroundWorker1.IsBusy AndAlso Not Me.BackgroundWorker1.CancellationPending Then
            Me.BackgroundWorker1.CancelAsync()
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        e.Result = CheckForServerConnection()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Me.txtStatus.Text = stat
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Result is the Boolean from CheckForServerConnection, and false leaves the timer running
        ' to start another attempt.
        If e.Result = True Then
            ' Pauses the UI thread for one second before stopping the timer and closing the form.
            System.Threading.Thread.Sleep(1000)
            Me.Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub WaitForServerLoad_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.txtStatus.Text = stat
    End Sub

    Private Sub btnChangeServer_Click(sender As System.Object, e As EventArgs) Handles btnChangeServer.Click
        'Pause the timer and stop any existing background work
        Timer1.Enabled = False
        If (Me.BackgroundWorker1.IsBusy AndAlso Not Me.BackgroundWorker1.CancellationPending) Then
            Me.BackgroundWorker1.CancelAsync()
        End If

        'set up the new server and restart everything
        Dim frmSrv As New ServerLogin
        frmSrv.ConnectionString = ServerConnectionString
        frmSrv.ValidateDatabase = False
        If frmSrv.ShowDialog = DialogResult.OK Then
            ' Clearing the pools drops connections pooled under the old connection string.
            SqlConnection.ClearAllPools()
            ServerConnectionString = frmSrv.ConnectionString
            Me.CreateSQLCommand()
            ' Spins the message loop until a cancelled run finishes, because starting the worker
            ' while it is still busy would throw.
            While BackgroundWorker1.IsBusy AndAlso BackgroundWorker1.CancellationPending
                Application.DoEvents()
            End While

            Me.BackgroundWorker1.RunWorkerAsync(Me.ServerConnectionString)
        End If
        'unpause the timer
        Timer1.Enabled = True
    End Sub

    Public Sub CreateSQLCommand()
        Dim builder As New Data.SqlClient.SqlConnectionStringBuilder(ServerConnectionString)
        builder.InitialCatalog = "master"
        ' The builder's DataSource shows only the server part of the connection string.
        Me.lblServer.Text = String.Format("Server: {0}", builder.DataSource)
        txtStatus.Text = "Getting status..."
        Try
            ' If Create_Command throws, cmd keeps any command built earlier.
            cmd = GenericDbModel(Of SqlConnection).Create_Command("SELECT 1 FROM sys.databases WHERE name = 'tempdb'", Data.CommandType.Text, builder.ConnectionString, 600)
        Catch ex As Exception

        End Try
    End Sub
End Class
