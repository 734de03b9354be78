' Drives application startup. The Startup handler does one of three things: it relaunches the
' executable, it lets the user edit the saved SQL Server connection, or it runs the full load
' sequence and cancels startup if that sequence reports failure. The load sequence deserializes
' options and may check a web service for a newer release. It then confirms the server connection,
' makes sure the store database exists, saves options and shows the login form. After that it
' brings the schema up to the running version, checks registration and claims a terminal slot. The
' shared Options object and the static connection string on the generic data model carry state
' between these steps, so they must run in this order. A splash form held in one field reports
' progress and is pumped with DoEvents while it stays up for minimum display times.
Imports POS.GlobalObjects
Imports POS.Users

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The splash form, set only by LoadSplash. The status, hang and dispose helpers check it
        ''' for Nothing, so calling them when no splash was shown has no effect.
        ''' </summary>
        Private frmSplash As SplashScreen

        ''' <summary>
        ''' Runs before the main form. Setting e.Cancel ends the application without showing that
        ''' form, and both command-line switches end in a cancel.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Set first so message boxes raised anywhere in the startup sequence use the large
            ' button style.
            CalteTia.Business.MessageBoxEx.BigButtons = True
            If e.CommandLine.Contains("/LaunchInstance") Then
                ' Starts a fresh copy of the executable by its assembly name, without any switch.
                ' The new copy takes the normal load path while this one cancels.
                Interaction.Shell(String.Format("{0}.exe", My.Application.Info.AssemblyName), AppWinStyle.NormalFocus)
                e.Cancel = True
            ElseIf e.CommandLine.Contains("/ChangeConnection") Then
                ' Options are loaded first so the login form can be prefilled with the current
                ' connection string. Only an OK result changes and saves it, and startup is
                ' cancelled either way.
                POS.GlobalObjects.Data.OptionsLogic.DeSerializeOptions()
                Dim LoginForm As New CalteTia.Business.DAL.Forms.ServerLogin
                LoginForm.ConnectionString = Options.MainSqlServerConnectionString
                If LoginForm.ShowDialog = DialogResult.OK Then
                    Options.MainSqlServerConnectionString = LoginForm.ConnectionString
                    POS.GlobalObjects.Data.OptionsLogic.SerializeOptions()
                    CalteTia.Business.MessageBoxEx.Show("Server connection configuration changed.", "Configuration Changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                e.Cancel = True
            Else
                ' LoadApplication returns False when a step fails or the user backs out of a
                ' dialog, and that cancels startup.
                If Not Me.LoadApplication() Then e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Result of comparing the database's recorded version with the running assembly. NotSet
        ''' covers a missing version table, a missing row or a stored value that cannot be parsed,
        ''' and LoadApplication handles it the same way as DbOlder.
        ''' </summary>
        Enum VersionCompareResultsEnum
            DbOlder
            DbNewer
            [Same]
            [Error]
            NotSet
        End Enum

        ''' <summary>
        ''' NewRegistration is passed on to PopulateOptions as a flag, and UserAborted ends startup.
        ''' </summary>
        Enum RegistrationEnum
            Registered
            NewRegistration
            UserAborted
        End Enum

        ''' <summary>
        ''' Returns True when the application may continue. Each later step is guarded by
        ''' ExitApplication. Authentication must come before VerifyDatabase, which rewrites the
        ''' connection to point at the store database. The version and table checks further down
        ''' depend on the data-model connection that VerifyDatabase sets. Passing False for
        ''' evalShowSplash suppresses the splash whatever the saved option says.
        ''' </summary>
        Public Function LoadApplication(Optional evalShowSplash As Boolean = True) As Boolean
            Dim ExitApplication As Boolean
            Dim CurVersion As String = My.Application.Info.Version.ToString
            POS.GlobalObjects.Data.OptionsLogic.DeSerializeOptions()
            Dim ShowSplash As Boolean = evalShowSplash AndAlso Options.ShowSplash

            ' The update check runs before any database work and depends only on the deserialized
            ' options. It may turn off future checks, and the SerializeOptions call below then
            ' saves that change.
            CheckForUpdates(CurVersion)

            ExitApplication = Not AuthenticateServerConnection()

            ' Skipped when the connection could not be established, because it opens a connection
            ' with that string.
            If Not ExitApplication Then ExitApplication = Not VerifyDatabase()

            ' Runs whether or not the earlier steps succeeded, so a connection string set above is
            ' persisted even when startup ends here or later.
            POS.GlobalObjects.Data.OptionsLogic.SerializeOptions()

            If Not ExitApplication Then
                Dim LoginForm As New LoginForm
                ' Cancelling the login dialog ends startup, and any other result continues.
                If LoginForm.ShowDialog = DialogResult.Cancel Then ExitApplication = True
                DoEvents()
            End If

            If Not ExitApplication Then
                Dim Registration As RegistrationEnum
                ' Captured before the splash appears, so every HangSplash wait below counts from
                ' this moment. For example, the 500 ms wait ends half a second after this line
                ' however long LoadSplash took.
                Dim SplashStartTime = Now

                If ShowSplash Then
                    Me.LoadSplash()
                    Me.UpdateSplashStatus("Gathering server settings...")
                    ' Keeps the first status visible until 500 ms after SplashStartTime, and
                    ' returns at once if that time has already passed.
                    Me.HangSplash(SplashStartTime, 500)
                    Me.UpdateSplashStatus("Verifying registration...")
                End If

                If Not ExitApplication Then
                    ' Only an older or unknown database version triggers the update script. Same,
                    ' DbNewer and Error leave the schema untouched.
                    Select Case CompareVersion(CurVersion)
                        Case VersionCompareResultsEnum.DbOlder, VersionCompareResultsEnum.NotSet
                            ' Not guarded by ShowSplash, because UpdateSplashStatus does nothing
                            ' when no splash exists.
                            Me.UpdateSplashStatus("Updating database for new version...")
                            ' The update resource is a format string whose placeholder receives
                            ' the business id. The version row is written only when the script
                            ' runs without an exception, so after a failed update the stored
                            ' version still reads as older on the next start.
                            If ExecuteScript(String.Format(My.Resources.DbUpdate, Options.BusinessId)) Then
                                UpdateVersion(CurVersion)
                            End If
                    End Select
                End If

                ' Runs even when the version update failed. Its outcome decides whether a terminal
                ' is claimed.
                Registration = GetRegistration()
                If Registration = RegistrationEnum.UserAborted Then
                    ExitApplication = True
                Else
                    ' GetTerminal returns False when the terminal limit is reached, and only then
                    ' does this branch end startup.
                    If GetTerminal() Then
                        If ShowSplash Then
                            ' Waits only for whatever remains of 1000 ms since SplashStartTime.
                            ' For example, if 700 ms have already passed, it pumps messages for
                            ' about 300 ms more.
                            Me.HangSplash(SplashStartTime, 1000)
                            Me.UpdateSplashStatus("Gathering terminal settings...")
                        End If
                        Dim UserLogic As New Users.Data.UserLogic
                        UserLogic.UpdateLoginInfo(Options.UserId, Options.TerminalId)
                        ' Loads the remaining options; the flag is True only when the registration
                        ' form was just completed.
                        POS.GlobalObjects.Data.OptionsLogic.PopulateOptions(Registration = RegistrationEnum.NewRegistration)
                    Else
                        ExitApplication = True
                    End If
                End If

                ' Holds the splash until 2000 ms after SplashStartTime on success. With no splash,
                ' HangSplash returns immediately.
                If Not ExitApplication Then Me.HangSplash(SplashStartTime, 2000)
                ' Reached on both the success and failure paths, so a refused registration or
                ' terminal does not leave the splash open.
                If ShowSplash Then Me.DisposeSplash()
            End If
            Return Not ExitApplication
        End Function

        ''' <summary>
        ''' Makes sure a usable connection string exists and that the server answers. With no saved
        ''' string, the user picks a basic or advanced setup. Returns False when the user dismisses
        ''' a prompt, aborts the wait for the server, or ends with a Nothing string.
        ''' </summary>
        Private Function AuthenticateServerConnection(Optional setConfigOnly As Boolean = False) As Boolean
            If Options.MainSqlServerConnectionString Is Nothing Then
                ' The custom labels replace the Yes and No captions, so Yes means the basic server
                ' picker and No means the advanced login form. Cancel returns False.
                Dim result As DialogResult = CalteTia.Business.MessageBoxEx.Show(String.Format("Looks like this may be the first time starting {1} on this computer.{0}{0}Please select the installed SQL Server instance you would like to use for your database.", ControlChars.NewLine, My.Application.Info.Title), "Connection Not Configured", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Nothing, "Basic...", "Advanced...")
                Select Case result
                    Case DialogResult.Yes
                        Dim serverSelection As New CalteTia.Business.DAL.Forms.ServerSelector
                        Dim builder As New SqlClient.SqlConnectionStringBuilder
                        If serverSelection.ShowDialog() = DialogResult.OK Then
                            ' Basic mode builds a Windows-authentication string to master on the
                            ' chosen server. VerifyDatabase later swaps master for the store
                            ' database name.
                            builder.DataSource = serverSelection.SelectedServer
                            builder.InitialCatalog = "master"
                            builder.IntegratedSecurity = True
                            Options.MainSqlServerConnectionString = builder.ConnectionString
                        Else
                            Return False
                        End If
                    Case DialogResult.No
                        ' Advanced mode uses the full login form, which returns Nothing when it is
                        ' not confirmed.
                        Options.MainSqlServerConnectionString = GetServerConnection()
                        If Options.MainSqlServerConnectionString Is Nothing Then
                            Return False
                        End If
                    Case Else
                        Return False
                End Select
            End If
            Try
                ' The builder throws on a malformed string. The Catch below handles that the same
                ' way as an empty server or catalog: the user re-enters the connection.
                Dim sb As New SqlClient.SqlConnectionStringBuilder(Options.MainSqlServerConnectionString)
                ' Both a server and a catalog are required. The basic path always supplies master,
                ' so a blank catalog can only come from a saved or manually entered string.
                If sb.DataSource.Trim = "" OrElse sb.InitialCatalog.Trim = "" Then
                    CalteTia.Business.MessageBoxEx.Show("The database connection string is invalid.  Please re-enter the connection information.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The re-entered string is not tested against the server here. It only has to
                    ' be non-Nothing to pass the final check.
                    Options.MainSqlServerConnectionString = GetServerConnection()
                Else
                    ' If the server does not answer on the first try, the waiting form is shown
                    ' with its timer enabled. Abort ends startup; otherwise the string the form
                    ' ends with replaces the saved one.
                    Dim serverWaiter As New CalteTia.Business.DAL.Forms.WaitForServerLoad(Options.MainSqlServerConnectionString)
                    If Not serverWaiter.CheckForServerConnection Then
                        serverWaiter.Timer1.Enabled = True
                        If serverWaiter.ShowDialog() = DialogResult.Abort Then
                            Return False
                        Else
                            Options.MainSqlServerConnectionString = serverWaiter.ServerConnectionString
                        End If
                    End If
                End If
            Catch ex As Exception
                CalteTia.Business.MessageBoxEx.Show("The database connection string is invalid.  Please re-enter the connection information.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Options.MainSqlServerConnectionString = GetServerConnection()
            End Try

            ' Reached as Nothing when a re-entry prompt was dismissed.
            If Options.MainSqlServerConnectionString Is Nothing Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Makes sure the store database exists and points both the options and the shared
        ''' data-model connection at it. The existence query runs against master because the store
        ''' database may not exist yet. Returns False if creation or deployment fails, or if any
        ''' query throws.
        ''' </summary>
        Private Function VerifyDatabase() As Boolean
            Dim sb As New SqlClient.SqlConnectionStringBuilder(Options.MainSqlServerConnectionString)
            ' The catalog from the saved string is used as the store database name unless it is a
            ' system database, in which case a fixed default is used. For example, a basic-mode
            ' string with catalog master resolves to the default. The lookup is a case-sensitive
            ' exact match on the trimmed name.
            Dim storeDbName As String = If(New String() {"master", "model", "msdb", "tempdb", "resource"}.Contains(sb.InitialCatalog.Trim), "CashFootprint", sb.InitialCatalog.Trim)
            sb.InitialCatalog = "master"
            Try
                ' This connection string is shared static state. Every later query in this class,
                ' including the version and table checks, uses what is set here and on the lines
                ' below.
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).ConnectionString = sb.ConnectionString
                ' Parameterized lookup with a 600-second timeout; an empty result means the
                ' database is missing.
                Dim cmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("SELECT * from sys.databases WHERE [name] = @name", CommandType.Text, Nothing, 600)
                Dim nameParam As IDbDataParameter = cmd.CreateParameter()
                nameParam.ParameterName = "@name"
                nameParam.Value = storeDbName
                cmd.Parameters.Add(nameParam)
                Dim dt As DataTable = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(cmd, True)
                ' A Nothing table skips creation and falls through to the existing-database
                ' branch.
                If dt IsNot Nothing AndAlso dt.Rows.Count = 0 Then
                    ' The setup form creates the database. If that fails, startup ends and the
                    ' connection still points at master.
                    If DatabaseSetup.Form1.CreateDatabase(storeDbName) Then
                        sb.InitialCatalog = storeDbName
                        Options.MainSqlServerConnectionString = sb.ConnectionString
                        CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).ConnectionString = sb.ConnectionString
                        ' The deployment script runs against the new database because the
                        ' data-model connection was switched to it on the line before.
                        If ExecuteScript(My.Resources.Resources.Master_Deployment) Then
                            Return True
                        Else
                            CalteTia.Business.MessageBoxEx.Show("Failed to deploy new database objects.", "Deployment Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    ' Existing database: only the catalog changes, so later queries go to the
                    ' store database instead of master.
                    sb.InitialCatalog = storeDbName
                    Options.MainSqlServerConnectionString = sb.ConnectionString
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).ConnectionString = sb.ConnectionString
                End If
                Return True
            Catch ex As Exception
                ' Only the inner exception is passed as detail, so the detail may be Nothing when
                ' the failure had no inner exception.
                CalteTia.Business.MessageBoxEx.Show("The database could not be verified.  See details for more information.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error, ex.InnerException)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Shows the server login prefilled with the current string, with the form's own database
        ''' validation off because VerifyDatabase deals with a missing database. Returns Nothing
        ''' unless the dialog ends with OK.
        ''' </summary>
        Private Function GetServerConnection() As String
            Dim LoginForm As New CalteTia.Business.DAL.Forms.ServerLogin
            LoginForm.ConnectionString = Options.MainSqlServerConnectionString
            LoginForm.ValidateDatabase = False
            If LoginForm.ShowDialog = DialogResult.OK Then
                Return LoginForm.ConnectionString
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' A stored code that authenticates marks the options as registered. Otherwise the
        ''' registration form is shown, and any result except Cancel counts as a new registration.
        ''' </summary>
        Private Function GetRegistration() As RegistrationEnum
            If POS.GlobalObjects.Data.OptionsLogic.AuthenticateRegistrationCode() Then
                Options.Registered = Options.RegisteredTypeEnum.Yes
                Return RegistrationEnum.Registered
            Else
                Dim RegistrationForm As New Registration
                If RegistrationForm.ShowDialog = DialogResult.Cancel Then
                    Return RegistrationEnum.UserAborted
                Else
                    Return RegistrationEnum.NewRegistration
                End If
            End If
        End Function

        ''' <summary>
        ''' Enforces the registration's terminal limit. With the count at or below the allowance, a
        ''' terminal that already authenticates passes, and an unknown one is added only when a slot
        ''' is free. For example, with 3 allowed: count 2 and an unknown machine inserts a terminal;
        ''' count 3 and an unknown machine is refused; count 4 is refused even for a known terminal.
        ''' </summary>
        Private Function GetTerminal() As Boolean
            Dim _msg As String = String.Format("The maximum number of terminals has been reached, per your registration code.{0}{0}Please contact your software vendor for assistance.", Environment.NewLine)
            Dim TerminalCount As Integer = POS.GlobalObjects.Data.OptionsLogic.GetTerminalCount()
            If TerminalCount <= Options.TerminalsAllowed Then
                If Not POS.GlobalObjects.Data.OptionsLogic.AuthenticateTerminal() Then
                    If TerminalCount < Options.TerminalsAllowed Then
                        ' The returned id is stored in Options and used by UpdateLoginInfo
                        ' straight after this returns.
                        Options.TerminalId = POS.GlobalObjects.Data.OptionsLogic.InsertTerminal()
                    Else
                        CalteTia.Business.MessageBoxEx.Show(_msg, "Max Terminals Reached", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            Else
                CalteTia.Business.MessageBoxEx.Show(_msg, "Max Terminals Reached", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Asks the update web service how the running version compares with the latest release,
        ''' but only when forced or when checks are enabled. The dialog result from whichever branch
        ''' ran is acted on after the Try. Yes saves and downloads the setup file in the background,
        ''' Retry calls this method again, Cancel or Ignore disables future checks, and any other
        ''' result does nothing. showResult affects only the up-to-date message.
        ''' </summary>
        Public Sub CheckForUpdates(currentVersionNumber As String, Optional showResult As Boolean = False, Optional ForceCheck As Boolean = False)
            Dim res As DialogResult
            If ForceCheck OrElse Options.CheckForUpdates Then
                Try
                    Dim updateService As New caltetia_svc.caltetiaSoapClient
                    Dim strErr As String = Nothing
                    ' strErr is filled by the service call and passed as message detail when the
                    ' service reports Error.
                    Select Case updateService.GetLatestVersion(My.Application.Info.Title, currentVersionNumber, strErr)
                        Case caltetia_svc.VersionCompareResultsEnum.Same
                            If showResult Then
                                CalteTia.Business.MessageBoxEx.Show(String.Format("You are using the most recent version of {0}.", My.Application.Info.Title), "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Case caltetia_svc.VersionCompareResultsEnum.ServerIsNewer
                            If ForceCheck Then
                                ' A forced check offers only the two answers. An automatic check
                                ' adds a third button, returned as Cancel, that turns off future
                                ' checks.
                                res = CalteTia.Business.MessageBoxEx.Show(String.Format("An update for {0} is now available.  Would you like to download now?", My.Application.Info.Title), "Update Available", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, "Yes", "No")
                            Else
                                res = CalteTia.Business.MessageBoxEx.Show(String.Format("An update for {0} is now available.  Would you like to download now?", My.Application.Info.Title), "Update Available", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Nothing, "Yes", "No", "Stop Checking")
                            End If
                        Case caltetia_svc.VersionCompareResultsEnum.ServerIsOlder
                            If ForceCheck Then
                                CalteTia.Business.MessageBoxEx.Show(String.Format("Lucky you.  You are running a newer version than is available on the download server.", My.Application.Info.Title), "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Case caltetia_svc.VersionCompareResultsEnum.Error
                            ' The labels map Abort to "Cancel", Retry to "Retry" and Ignore to
                            ' "Stop Checking". Ignore turns checks off below, and Abort falls into
                            ' the do-nothing case.
                            res = CalteTia.Business.MessageBoxEx.Show("An error occurred within the update service.  Please check your internet connection and try again.", "Connection Issue", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Warning, New Exception(strErr), "Cancel", "Retry", "Stop Checking")
                    End Select
                Catch ex As ServiceModel.CommunicationException
                    res = CalteTia.Business.MessageBoxEx.Show("The connection to the update service could not be established.  Please check your internet connection and try again.", "Connection Issue", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Warning, ex.InnerException, "Cancel", "Retry", "Stop Checking")
                Catch ex As Exception
                    res = CalteTia.Business.MessageBoxEx.Show("There was an issue with the update service.  Please check your internet connection and try again.", "Update Service Issue", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning, ex.InnerException, "Cancel", "Retry", "Stop Checking")
                End Try
                ' res keeps its default value when no prompt was shown, which lands in Case Else.
                Select Case res
                    Case DialogResult.Yes
                        Dim sfd As New SaveFileDialog
                        With sfd
                            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                            .FileName = "CashFootprint_Setup.exe"
                            .Filter = "Application (*.exe)|*.exe"
                            If .ShowDialog = DialogResult.OK Then
                                ' Any existing file at the chosen path is deleted first. The
                                ' worker receives the path as its argument.
                                If System.IO.File.Exists(.FileName) Then System.IO.File.Delete(.FileName)
                                Dim bw As New System.ComponentModel.BackgroundWorker
                                AddHandler bw.DoWork, AddressOf Downloader_DoWork
                                AddHandler bw.RunWorkerCompleted, AddressOf Downloader_RunWorkerCompleted
                                bw.RunWorkerAsync(.FileName)
                            End If
                        End With
                    Case DialogResult.Retry
                        ' Re-enters with showResult and ForceCheck both False. The retry therefore
                        ' follows automatic-check rules even if the first call was forced, and it
                        ' needs Options.CheckForUpdates to be True to do anything.
                        CheckForUpdates(currentVersionNumber, False, False)
                    Case DialogResult.Cancel, DialogResult.Ignore
                        'stop checking 
                        Options.CheckForUpdates = False
                    Case Else
                        'check again later, do nothing
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Runs on the background worker. e.Result is set to True only after DownloadFile returns,
        ''' which is the condition the completed handler checks.
        ''' </summary>
        Public Sub Downloader_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim sourceFile As String = "https://www.vendor.example/downloader.ashx?file=CashFootprint_Setup.exe"
            Dim targetFile As String = e.Argument.ToString
            Try
                ' Passes no credentials, shows the progress UI, uses a 100000 ms connection
                ' timeout, overwrites the target, and makes a user cancel throw so the handler
                ' below can react.
                My.Computer.Network.DownloadFile(sourceFile, targetFile, Nothing, Nothing, True, 100000, True, FileIO.UICancelOption.ThrowException)
                e.Result = True
            Catch ex As OperationCanceledException
                ' A cancelled download can leave a partial file behind, so it is deleted.
                If System.IO.File.Exists(targetFile) Then System.IO.File.Delete(targetFile)
                'operation canceled
            Catch ex As Net.HttpListenerException
                CalteTia.Business.MessageBoxEx.Show("Error accessing " + sourceFile + " - " + ex.Message, "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Error, ex.InnerException)
            Catch ex As Exception
                CalteTia.Business.MessageBoxEx.Show("Error accessing " + sourceFile + " - " + ex.Message, "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Error, ex.InnerException)
            End Try
        End Sub

        Private Sub Downloader_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
            ' Result stays Nothing after a cancel or an error, so the completion message appears
            ' only for a finished download.
            If e.Result IsNot Nothing AndAlso CBool(e.Result) Then
                CalteTia.Business.MessageBoxEx.Show(String.Format("{0} download complete.", My.Application.Info.Title), "Download", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Writes the running version into the version table as the POS row. Returns True when rows
        ''' were affected, and False when the table is missing or the command throws.
        ''' </summary>
        Private Function UpdateVersion(currentVersionNumber As String) As Boolean
            If TableExists("tblVersion") Then
                Try
                    ' Deleting before inserting leaves exactly one POS row after a success,
                    ' however many existed before.
                    Dim CmdText As String = "DELETE FROM dbo.tblVersion WHERE VersionName = 'POS'; INSERT INTO dbo.tblVersion (VersionName, VersionNumber) VALUES ('POS',@version)"
                    Dim cmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command(CmdText, CommandType.Text, Nothing, 600)
                    Dim versionParam As IDbDataParameter = cmd.CreateParameter()
                    versionParam.ParameterName = "@version"
                    versionParam.Value = currentVersionNumber
                    cmd.Parameters.Add(versionParam)
                    Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(cmd, True) <> 0
                Catch ex As Exception
                    MsgBox(ex.Message, , "Error Updating Version")
                    Return False
                End Try
            Else
                Return False
            End If
        End Function

        Private Function CompareVersion(currentVersionNumber As String) As VersionCompareResultsEnum
            If TableExists("tblVersion") Then
                Try
                    Dim CmdText As String = "SELECT * FROM dbo.tblVersion WHERE VersionName = 'POS'"
                    Dim cmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command(CmdText, CommandType.Text, Nothing, 600)
                    Dim dt As DataTable = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(cmd, True)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        Dim curVersion As New Version(currentVersionNumber)
                        Try
                            ' Only the first returned row is read.
                            Dim dbVersion As New Version(dt.Rows(0)("VersionNumber").ToString)
                            If dbVersion.CompareTo(curVersion) = 0 Then
                                Return VersionCompareResultsEnum.Same
                            ElseIf dbVersion.CompareTo(curVersion) < 0 Then
                                Return VersionCompareResultsEnum.DbOlder
                            ElseIf dbVersion.CompareTo(curVersion) > 0 Then
                                Return VersionCompareResultsEnum.DbNewer
                            Else
                                Return VersionCompareResultsEnum.NotSet
                            End If
                        Catch ex As Exception
                            'version number not specified
                            Return VersionCompareResultsEnum.NotSet
                        End Try
                    Else
                        Return VersionCompareResultsEnum.NotSet
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, , "Error Comparing Versions")
                    Return VersionCompareResultsEnum.Error
                End Try
            Else
                Return VersionCompareResultsEnum.NotSet
            End If
        End Function

        ''' <summary>
        ''' Scans the table list from the data model for an exact, case-sensitive name match. Any
        ''' exception is shown and reported as not found.
        ''' </summary>
        Private Function TableExists(tableName As String) As Boolean
            Try
                Dim dt As DataTable = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).GetTableNames(Nothing)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        If dr("TABLE_NAME").ToString = tableName Then
                            Return True
                        End If
                    Next
                    Return False
                Else
                    Return False
                End If
            Catch ex As Exception
                MsgBox(ex.Message, , "Failed to Find Table")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Runs a whole script through the data model with a 600-second timeout. Errors are shown
        ''' and turned into False so callers can branch without handling exceptions.
        ''' </summary>
        Private Function ExecuteScript(scriptContents As String) As Boolean
            Try
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Script(scriptContents, Nothing, 600)
                Return True
            Catch ex As Exception
                CalteTia.Business.MessageBoxEx.Show(ex.Message, "Failed to execute script", MessageBoxButtons.OK, MessageBoxIcon.Error, ex.InnerException)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Shows the splash modeless and pumps messages so it paints before the blocking startup
        ''' work resumes.
        ''' </summary>
        Private Sub LoadSplash()
            frmSplash = New SplashScreen()
            frmSplash.Show()
            DoEvents()
        End Sub

        Private Sub DisposeSplash()
            If frmSplash IsNot Nothing Then
                frmSplash.Dispose()
                DoEvents()
            End If
        End Sub

        ''' <summary>
        ''' Pumps messages after setting the text so the new status paints while the caller keeps
        ''' the UI thread busy.
        ''' </summary>
        Private Sub UpdateSplashStatus(status As String)
            If frmSplash IsNot Nothing Then
                frmSplash.lblStatus.Text = status
                DoEvents()
            End If
        End Sub

        ''' <summary>
        ''' Loops, pumping messages, until maxHang milliseconds after splashStartTime. Returns at
        ''' once if that moment has already passed or no splash exists.
        ''' </summary>
        Private Sub HangSplash(splashStartTime As Date, maxHang As Double)
            If frmSplash IsNot Nothing Then
                Do While Now < splashStartTime.AddMilliseconds(maxHang)
                    DoEvents()
                Loop
            End If
        End Sub
    End Class

End Namespace
