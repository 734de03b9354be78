' Drives the point-of-sale start-up against a real SQL Server database made for each test:
' checking for and creating the store database, comparing and recording its version, bringing an
' older schema up to date, claiming a terminal within the allowed count, and the registration and
' login dialogs. One application object per test is held in _app, and Part invokes its non-public
' steps. Script reads the program's embedded SQL scripts, and Scalar reads the first cell of a
' query through the shared data model. Each test first points the global Options and the data
' model at its own database, and the "Database" collection keeps these tests from running in
' parallel with each other.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Data

' 004's start path (My.MyApplication.LoadApplication's parts, the login and registration dialogs) on the
' SQL Server stand-in. MyApplication is Friend and its parts Private, and LoadApplication itself reads and
' writes Options.xml beside the entry program, so the parts are called by reflection, in the order
' LoadApplication joins them.
<Collection("Database")>
Public Class PosStartTests
    ''' <summary>
    ''' xUnit builds a new test class instance for each test, so each test gets its own application
    ''' object and no step's state carries over.
    ''' </summary>
    Private ReadOnly _app As Object = Activator.CreateInstance(GetType(POS.CashFootprintPOS).Assembly.GetType("POS.My.MyApplication"))

    ''' <summary>
    ''' Only non-public instance methods are searched, so a public or misspelled name gives Nothing
    ''' and a NullReferenceException. An exception thrown by the step arrives wrapped in
    ''' TargetInvocationException, and results come back boxed, hence the CBool and ToString at the
    ''' call sites.
    ''' </summary>
    Private Function Part(name As String, ParamArray args As Object()) As Object
        Return _app.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_app, args)
    End Function

    ' The scripts as the program embeds them (My.Resources).
    Private Shared Function Script(name As String) As String
        Return New Resources.ResourceManager("POS.Resources", GetType(POS.CashFootprintPOS).Assembly).GetString(name)
    End Function

    Private Shared Function Scalar(sql As String) As Object
        ' Throws when the query returns no rows, and a NULL cell comes back as DBNull; the
        ' registration check wraps its column in ISNULL to get a string.
        Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(GenericDbModel(Of SqlConnection).Create_Command(sql, CommandType.Text)).Rows(0)(0)
    End Function

    <Fact>
    Public Sub VerifyDatabase_CreatesAndDeploysAMissingStoreDatabase_ThenVersionIsWritten()
        ' A random eight-hex-digit suffix gives a catalog that no earlier run can have created, so
        ' VerifyDatabase takes its create-and-deploy path.
        Dim name As String = "start_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Options.MainSqlServerConnectionString = TestDb.ConnectionString(name)
        Assert.True(CBool(Part("VerifyDatabase")))
        ' Success must also switch the shared data model's connection to the new catalog, not only
        ' create it.
        Assert.Equal(name, New SqlConnectionStringBuilder(GenericDbModel(Of SqlConnection).ConnectionString).InitialCatalog)
        ' Deployment seeds exactly one admin user.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM dbo.tblUser WHERE UserName = 'admin'")))
        ' A fresh database has no version yet, so the start writes the program's.
        Assert.Equal("NotSet", Part("CompareVersion", "1.0.0.0").ToString())
        Assert.True(CBool(Part("UpdateVersion", "1.0.0.0")))
        Assert.Equal("Same", Part("CompareVersion", "1.0.0.0").ToString())
        ' A program version newer than the recorded one reports the database as older.
        Assert.Equal("DbOlder", Part("CompareVersion", "1.1.0.0").ToString())
        ' The second start finds the database and only switches to it.
        Assert.True(CBool(Part("VerifyDatabase")))
        ' The repeated call leaves Options naming the same catalog instead of creating another.
        Assert.Equal(name, New SqlConnectionStringBuilder(Options.MainSqlServerConnectionString).InitialCatalog)
    End Sub

    <Fact>
    Public Sub DbUpdate_AddsTheMissingColumnsToAnOlderDatabase_KeepingItsRows()
        ' An empty database without the deployed schema, so the tables made next have the shape of
        ' an older store.
        TestDb.UseNewDatabase("start_old", deploy:=False)
        ' Two tables carry only a key and a description column, with one row each, and GO lines
        ' separate the batches.
        GenericDbModel(Of SqlConnection).Execute_Script(
            "CREATE TABLE dbo.tblBusiness (BusinessId BIGINT IDENTITY(1,1) PRIMARY KEY, BusinessName VARCHAR(100) NULL)" & vbLf & "GO" & vbLf &
            "CREATE TABLE dbo.tblTerminal (TerminalId BIGINT IDENTITY(1,1) PRIMARY KEY, TerminalDescr VARCHAR(100) NULL)" & vbLf & "GO" & vbLf &
            "INSERT INTO dbo.tblBusiness (BusinessName) VALUES ('Old Store')" & vbLf & "GO" & vbLf &
            "INSERT INTO dbo.tblTerminal (TerminalDescr) VALUES ('Till 1')")
        Assert.Equal("NotSet", Part("CompareVersion", "1.0.0.0").ToString())
        ' The embedded update script takes one format argument, filled here with 1.
        Assert.True(CBool(Part("ExecuteScript", String.Format(Script("DbUpdate"), 1))))
        Assert.True(CBool(Part("UpdateVersion", "1.0.0.0")))
        Assert.Equal("Same", Part("CompareVersion", "1.0.0.0").ToString())
        ' The columns the update adds exist and are NULL on the old row, which shows the row was
        ' kept rather than recreated.
        Assert.Equal("Old Store", Scalar("SELECT BusinessName FROM dbo.tblBusiness WHERE AcceptGiftCard IS NULL AND ScannerRWBIsActive IS NULL"))
        Assert.Equal("Till 1", Scalar("SELECT TerminalDescr FROM dbo.tblTerminal WHERE ReportPrintTo IS NULL"))
        ' Run again on the now current database, it changes nothing.
        Assert.True(CBool(Part("ExecuteScript", String.Format(Script("DbUpdate"), 1))))
        ' The second run still leaves one business row, so the script can be rerun without
        ' duplicating data.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM dbo.tblBusiness")))
    End Sub

    <Fact>
    Public Sub GetTerminal_RefusesThisMachinePastTheAllowedCount_AndAddsItWithinIt()
        Maintenance.UseNewStore("start_term")
        ' Records a terminal; the UPDATE that follows renames every terminal to another computer,
        ' so this machine is no longer known.
        Call OptionsLogic.InsertTerminal()
        GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(GenericDbModel(Of SqlConnection).Create_Command("UPDATE dbo.tblTerminal SET ComputerName = 'OTHER-PC'", CommandType.Text))
        ' Clearing the id makes GetTerminal look the machine up again.
        Options.TerminalId = 0
        Options.TerminalsAllowed = 1
        Dim ok As Boolean = True
        ' The message box is captured and answered OK, and its text is returned for checking.
        Dim said = Maintenance.Messages(Sub() ok = CBool(Part("GetTerminal")), DialogResult.OK)
        Assert.False(ok)
        Assert.StartsWith("The maximum number of terminals has been reached", said.Single())
        ' The refusal adds no row.
        Assert.Equal(1, OptionsLogic.GetTerminalCount())

        ' With room for a second terminal, the same step now inserts this machine and stores its
        ' new id.
        Options.TerminalsAllowed = 2
        Assert.True(CBool(Part("GetTerminal")))
        Assert.True(Options.TerminalId > 0)
        Assert.Equal(2, OptionsLogic.GetTerminalCount())
    End Sub

    <Fact>
    Public Sub Registration_RefusesAWrongCode_AndTheStoreStaysUnregistered()
        Maintenance.UseNewStore("start_reg")
        ' The blank address makes the first click fail the form's required-field check.
        Options.BusinessName = "My Store" : Options.Address1 = "" : Options.TerminalsAllowed = 1
        Options.Registered = Options.RegisteredTypeEnum.Eval
        Using frm As New POS.Registration()
            frm.Show()
            Dim said = Maintenance.Messages(Sub() Ui.Click(frm, "btnRegister"), DialogResult.OK)
            Assert.StartsWith("Please enter the business name, address and registration code", said.Single())
            Ui.Find(Of TextBox)(frm, "txtAddress1").Text = "1 Main St"
            ' A code of plausible shape that still does not match the business details entered.
            Ui.Find(Of TextBox)(frm, "txtRegistrationCode").Text = "ABCDE-12345-ABCDE-12345-ABCDE"
            said = Maintenance.Messages(Sub() Ui.Click(frm, "btnRegister"), DialogResult.OK)
            Assert.Equal("The registration code is not valid for the information entered.", said.Single())
            ' DialogResult stays None, so the dialog does not close.
            Assert.Equal(DialogResult.None, frm.DialogResult)
        End Using
        Assert.Equal(Options.RegisteredTypeEnum.Eval, Options.Registered)
        ' Neither the stored code nor the registration type changed, and the business row holds no
        ' code that authenticates.
        Assert.Equal("", Scalar("SELECT ISNULL(RegistrationCode, '') FROM dbo.tblBusiness WHERE BusinessId = 1").ToString())
        Assert.False(OptionsLogic.AuthenticateRegistrationCode())
    End Sub

    <Fact>
    Public Sub Login_RefusesAWrongPassword_AndSignsInWithTheRightOne()
        ' The deployed database includes the admin user with the password admin, which the test
        ' signs in with.
        TestDb.UseNewDatabase("start_login")
        ' Reset so that an id left over from another test cannot make the sign-in look successful.
        Options.UserId = 0
        Using frm As New POS.LoginForm()
            frm.Show()
            Ui.Find(Of TextBox)(frm, "txtUserName").Text = "admin"
            Ui.Find(Of TextBox)(frm, "txtPassword").Text = "wrong"
            Dim said = Maintenance.Messages(Sub() Ui.Click(frm, "btnOK"), DialogResult.OK)
            Assert.Contains("user name or password is incorrect", said.Single())
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.Equal(0, Options.UserId)
            Ui.Find(Of TextBox)(frm, "txtPassword").Text = "admin"
            Ui.Click(frm, "btnOK")
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        ' The admin account is user 1 and has the LOGIN permission.
        Assert.Equal(1, Options.UserId)
        Assert.True(Options.UserPermissionGranted("LOGIN"))
    End Sub
End Class
