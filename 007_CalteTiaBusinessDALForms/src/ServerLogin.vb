''' <summary>
''' Collects a SQL Server address, database and credentials, builds a connection string from them,
''' and tests it on a background worker before closing with OK. The OK click locks the fields and
''' hands ConnectionString to bgServerConnect, whose DoWork may swap the catalog for master.
''' RunWorkerCompleted closes with OK on a Boolean True result, or else shows the failure text and
''' unlocks the form. Escape and Cancel share CancelHandler, which closes when idle or requests
''' cancellation during a test, setting _abort so the failure message is suppressed.
''' </summary>
Public Class ServerLogin

#Region "Variables"
    ''' <summary>
    ''' Set when the user cancels during a test and read by the completion handler to skip the
    ''' failure message; each OK click resets it.
    ''' </summary>
    Private _abort As Boolean
    ''' <summary>
    ''' When False, only the server login is checked, because the worker replaces the catalog with
    ''' master.
    ''' </summary>
    Private _validateDatabase As Boolean = True
#End Region

#Region "Properties"
    Public Property ConnectionString() As String
        Get
            ' Any selection other than Windows Authentication falls through to SQL credentials
            ' taken from the user name and password boxes.
            If (cboAuth.SelectedItem.ToString = "Windows Authentication") Then
                Return String.Format("Data Source={0}; Initial Catalog={1}; Integrated Security=True;", _
                  txtServer.Text, txtDatabase.Text)
            End If
            Return String.Format("Data Source={0}; Initial Catalog={1}; Integrated Security=False;User ID={2};Password={3};", _
                  txtServer.Text, txtDatabase.Text, txtUsername.Text, txtPassword.Text)

        End Get
        Set(ByVal value As String)
            Try
                ' Parsing happens before any box is written, so a string that cannot be parsed
                ' leaves the fields as they were.
                Dim ConnectionBuilder As New System.Data.SqlClient.SqlConnectionStringBuilder(value)

                txtServer.Text = ConnectionBuilder.DataSource
                txtDatabase.Text = ConnectionBuilder.InitialCatalog
                txtUsername.Text = ConnectionBuilder.UserID
                txtPassword.Text = ConnectionBuilder.Password

                ' A string without Integrated Security=True selects SQL Server Authentication.
                cboAuth.SelectedItem = If(value Is Nothing OrElse ConnectionBuilder.IntegratedSecurity, _
                        "Windows Authentication", "SQL Server Authentication")

            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property ValidateDatabase() As Boolean
        Get
            Return _validateDatabase
        End Get
        Set(ByVal value As Boolean)
            _validateDatabase = value
        End Set
    End Property
#End Region

#Region "Events"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Stays Cancel unless the completion handler sees a successful test.
        DialogResult = Windows.Forms.DialogResult.Cancel
        ' Add any initialization after the InitializeComponent() call.
        cboAuth.SelectedIndex = 0
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                CancelHandler()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        ' Returning True marks Escape as handled, so the base form does not process it again.
        Return True
    End Function
    Private Sub cboAuth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAuth.SelectedIndexChanged
        ' The credential labels and boxes are usable only under SQL Server Authentication.
        lblPassword.Enabled = cboAuth.SelectedItem.ToString = "SQL Server Authentication"

        lblUsername.Enabled = lblPassword.Enabled
        txtPassword.Enabled = lblPassword.Enabled
        txtUsername.Enabled = lblPassword.Enabled

    End Sub
    Private Sub bgServerConnect_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgServerConnect.DoWork

        Try
            Dim connectionstring As String

            If _validateDatabase Then
                connectionstring = DirectCast(e.Argument, String)
            Else
                Dim builder As New Data.SqlClient.SqlConnectionStringBuilder(DirectCast(e.Argument, String))
                ' Connecting to master tests only the server and login, so a missing database does
                ' not fail the check.
                builder.InitialCatalog = "master"
                connectionstring = builder.ConnectionString
            End If

            e.Result = CalteTia.Business.DAL.GenericDbModel(Of Data.SqlClient.SqlConnection). _
                TryConnection(connectionstring)

        Catch ex As Exception
            ' The message string becomes the result, which the completion handler shows as the
            ' failure reason.
            e.Result = ex.Message
        End Try

    End Sub
    Private Sub bgServerConnect_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgServerConnect.RunWorkerCompleted
        ' Only a Boolean True counts as success; False or a message string goes to the failure
        ' branch.
        If TypeOf e.Result Is Boolean AndAlso DirectCast(e.Result, Boolean) Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            If Not _abort Then
                MessageBoxEx.Show(String.Format("Failed to connect: {0}", e.Result.ToString), "Connection failed", _
                    MessageBoxButtons.OK, MessageBoxIcon.Hand, Nothing, Nothing, Nothing, Nothing)
            End If
            ' Restores what btnOK_Click locked so the user can edit and retry.
            pnlFields.Enabled = True
            btnOK.Enabled = True
            ControlBox = True
        End If
    End Sub
    Private Sub btnServerLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerLookup.Click
        Dim x As New ServerSelector

        If x.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtServer.Text = x.SelectedServer
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        pnlFields.Enabled = False
        btnOK.Enabled = False
        ControlBox = False
        ' Lets the disabled controls repaint before the worker starts.
        Application.DoEvents()
        _abort = False

        bgServerConnect.WorkerSupportsCancellation = True
        ' The string is built here on the UI thread, so the worker receives plain text instead of
        ' reading the controls.
        bgServerConnect.RunWorkerAsync(ConnectionString)

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelHandler()
    End Sub
    Private Sub CancelHandler()

        ' An enabled OK button means no test is running, so the dialog closes at once.
        If btnOK.Enabled Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Else
            ' Only requests cancellation; the completion event still fires later and unlocks the
            ' form.
            If Not bgServerConnect.CancellationPending AndAlso bgServerConnect.IsBusy Then
                _abort = True
                bgServerConnect.CancelAsync()
            End If
        End If
    End Sub
#End Region

End Class
