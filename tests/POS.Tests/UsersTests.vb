' Tests the employee maintenance form, login and manager override in UserLogic and
' UserPermissionLogic, each against a fresh database whose seeded administrator is user 1. Form
' tests click toolbar buttons by name through the Maintenance module and fill fields found with
' Ui.Find. Messages runs the steps and returns every message box text in the order shown, so each
' test checks both the stored data and the prompts. Permissions are addressed by short key, and
' PermissionId and Granted look them up in a user's permission list, where user -1 gives the
' defaults. UseNewStore resets the shared Options before each test, and the vendor tests use
' Maintenance too.
Imports System.Windows.Forms
Imports POS.GlobalObjects
Imports POS.Users.Data

' 017: the Employees form, the login check and the manager override.
<Collection("Database")>
Public Class UsersTests

    <Fact>
    Public Sub EmployeesForm_AddsEditsAndRemovesAnEmployeeAndTheirPermissions()
        Maintenance.UseNewStore("users")
        Using frm As New POS.Users.Users
            frm.Show()
            ' Every step runs inside Messages so any box they raise is captured; an empty result
            ' shows the add raised none.
            Dim said = Maintenance.Messages(
                Sub()
                    Maintenance.Tool(frm, "btnAdd")
                    Ui.Find(Of TextBox)(frm, "txtFirstName").Text = "Jane"
                    Ui.Find(Of TextBox)(frm, "txtLastName").Text = "Doe"
                    Ui.Find(Of TextBox)(frm, "txtUserName").Text = "jane"
                    Ui.Find(Of TextBox)(frm, "txtPassword").Text = "pw1"
                    ' Only VOID is ticked; the checks below show that LOGIN is granted as well and
                    ' EMP is not.
                    PermissionNode(frm, "VOID").Checked = True
                    Maintenance.Tool(frm, "btnSave")
                End Sub)
            Assert.Empty(said)
            ' Single fails the test if the save wrote no row, or more than one, for this user
            ' name.
            Dim janeId As Integer = CInt(New UserLogic().SelectUser().Select("UserName = 'jane'").Single()("UserId"))
            Assert.True(Granted(janeId, "VOID"))
            Assert.True(Granted(janeId, "LOGIN"))
            Assert.False(Granted(janeId, "EMP"))

            ' The list reselected Jane: rename her and revoke VOID.
            Maintenance.Tool(frm, "btnEdit")
            Ui.Find(Of TextBox)(frm, "txtLastName").Text = "Roe"
            PermissionNode(frm, "VOID").Checked = False
            Maintenance.Tool(frm, "btnSave")
            ' The name is read back from the database to prove the edit was saved, not just shown.
            Assert.Equal("Roe", New UserLogic().SelectUser(janeId).Rows(0)("LastName"))
            Assert.False(Granted(janeId, "VOID"))
            ' The seeded administrator is listed first, under its full name.
            Assert.Equal({"Store Administrator", "Jane Roe"}, ListNames(frm))

            ' Messages answers Yes by default, which accepts the delete confirmation.
            said = Maintenance.Messages(Sub() Maintenance.Tool(frm, "btnDelete"))
            Assert.Equal({"Are you sure you want to delete the selected employee?"}, said)
            Assert.Empty(New UserLogic().SelectUser().Select("UserName = 'jane'"))
            Assert.Equal({"Store Administrator"}, ListNames(frm))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmployeesForm_RefusesANewEmployeeWithoutUserNameOrPassword()
        Maintenance.UseNewStore("usersreq")
        Using frm As New POS.Users.Users
            frm.Show()
            Dim said = Maintenance.Messages(
                Sub()
                    ' The first save lacks a user name and the second lacks a password, each
                    ' refused with one box; Cancel then discards the entry.
                    Maintenance.Tool(frm, "btnAdd")
                    Ui.Find(Of TextBox)(frm, "txtLastName").Text = "Nobody"
                    Maintenance.Tool(frm, "btnSave")
                    Ui.Find(Of TextBox)(frm, "txtUserName").Text = "nobody"
                    Maintenance.Tool(frm, "btnSave")
                    Maintenance.Tool(frm, "btnCancel")
                End Sub)
            Assert.Equal({"You must enter a valid User Name.", "You must enter a valid Password."}, said)
            ' Only the seeded administrator remains.
            Assert.Equal(1, New UserLogic().SelectUser().Rows.Count)
            frm.Close()
        End Using
    End Sub

    ' The seeded administrator logs in with admin/admin and holds every permission; a wrong
    ' password and a user without LOGIN are refused and leave nobody signed in.
    <Fact>
    Public Sub Login_NeedsTheRightPasswordAndTheLoginPermission()
        Maintenance.UseNewStore("login")
        Dim logic As New UserLogic
        Dim said = Maintenance.Messages(
            Sub()
                ' The phone is the empty mask text that the form's phone box produces.
                Dim clerkId As Integer = logic.InsertUser("clerk", "pw", "Sam", "Clerk", "(   )    -")
                ' The clerk exists, but with LOGIN set to False.
                Call New UserPermissionLogic().InsertUserPermission(clerkId, PermissionId("LOGIN"), False)
                ' A successful login fills Options with the user's full name and permissions,
                ' which the next two checks read.
                Assert.True(logic.ValidLoginCredentials("admin", "admin"))
                Assert.Equal("Store Administrator", Options.UserFullName)
                Assert.True(Options.UserPermissionGranted("EMP"))
                ' Each of the two refusals raises one box, and their texts are asserted after the
                ' block.
                Assert.False(logic.ValidLoginCredentials("admin", "wrong"))
                Assert.False(logic.ValidLoginCredentials("clerk", "pw"))
            End Sub)
        Assert.Equal({"The supplied user name or password is incorrect.  Please try again.",
                      "Access denied.  You do not have Login permission."}, said)
        Assert.Equal(0, Options.UserId)
        Assert.False(Options.UserPermissionGranted("POS"))
    End Sub

    ' A manager is refused unless granted every key asked, a key not in the permission list included.
    <Fact>
    Public Sub ManagerOverride_NeedsEveryKeyAsked()
        Maintenance.UseNewStore("override")
        Dim logic As New UserLogic
        Dim said = Maintenance.Messages(
            Sub()
                Dim managerId As Integer = logic.InsertUser("manager", "pw", "Max", "Manager", "(   )    -")
                For Each key In {"LOGIN", "VOID"}
                    Call New UserPermissionLogic().InsertUserPermission(managerId, PermissionId(key), True)
                Next
                ' Granted keys pass without a message. CHGPRC is not granted and NOSUCHKEY is not
                ' a permission, so each gives a denial. The wrong password gets the credentials
                ' message instead, which makes up the three texts below.
                Assert.True(logic.AuthorizeOverride("manager", "pw", {"LOGIN", "VOID"}))
                Assert.False(logic.AuthorizeOverride("manager", "pw", {"LOGIN", "CHGPRC"}))
                Assert.False(logic.AuthorizeOverride("manager", "pw", {"LOGIN", "NOSUCHKEY"}))
                Assert.False(logic.AuthorizeOverride("manager", "wrong", {"LOGIN"}))
            End Sub)
        Assert.Equal({"Access denied.  You do not have adequate permission to authorize this override.",
                      "Access denied.  You do not have adequate permission to authorize this override.",
                      "The supplied user name or password is incorrect.  Please try again."}, said)
    End Sub

    ' The program stamps the signed-in user's last login and terminal at start.
    <Fact>
    Public Sub UpdateLoginInfo_StampsTheUsersLastLogin()
        Maintenance.UseNewStore("loginstamp")
        ' User 1 is the seeded administrator and 7 is the terminal id to stamp.
        Dim said = Maintenance.Messages(Sub() Assert.True(New UserLogic().UpdateLoginInfo(1, 7)))
        Assert.Empty(said)
        Dim admin As DataRow = New UserLogic().SelectUser(1).Rows(0)
        Assert.Equal(7, CInt(admin("LastLoginTerminalId")))
        Assert.False(IsDBNull(admin("LastLoginDateTime")))
    End Sub

    ' The options form sets which permissions a new employee starts with.
    <Fact>
    Public Sub UpdatePermissionDefaults_ChangesWhatANewEmployeeStartsWith()
        Maintenance.UseNewStore("permdefaults")
        Dim logic As New UserPermissionLogic
        Dim said = Maintenance.Messages(
            Sub()
                ' Turns VOID on and POS off in the defaults.
                Assert.True(logic.UpdatePermissionDefaults(PermissionId("VOID"), True))
                Assert.True(logic.UpdatePermissionDefaults(PermissionId("POS"), False))
            End Sub)
        Assert.Empty(said)
        ' User id -1 reads the defaults; LOGIN stays granted, so only the two changed keys move.
        Dim defaults = logic.SelectUserPermission(-1)
        Assert.Equal({"LOGIN", "VOID"}, defaults.Select("PermissionGranted = True", "PermissionShortDescr").Select(Function(r) r("PermissionShortDescr").ToString()).ToArray())
    End Sub

    Private Shared Function PermissionId(key As String) As Integer
        ' Permission ids come from the defaults list (user -1); Single throws if a key is missing
        ' or appears twice.
        Return CInt(New UserPermissionLogic().SelectUserPermission(-1).Select("PermissionShortDescr = '" & key & "'").Single()("PermissionId"))
    End Function

    Private Shared Function Granted(userId As Integer, key As String) As Boolean
        ' Reads one user's grant for a key the same way and converts the stored flag to Boolean.
        Return CBool(New UserPermissionLogic().SelectUserPermission(userId).Select("PermissionShortDescr = '" & key & "'").Single()("PermissionGranted"))
    End Function

    ' The permission tree's node for a key, found by the PermissionId in its Tag.
    Private Shared Function PermissionNode(frm As Form, key As String) As TreeNode
        Dim id As String = PermissionId(key).ToString()
        ' The tree holds group nodes whose children are the permissions; only the children are
        ' searched, and each Tag is compared as text.
        Return Ui.Find(Of TreeView)(frm, "tvwPermissions").Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)()).Single(Function(n) n.Tag.ToString() = id)
    End Function

    Private Shared Function ListNames(frm As Form) As String()
        ' Item texts in the order the list shows them.
        Return Ui.Find(Of ListView)(frm, "lvwEmp").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function
End Class

' Drives the maintenance forms (employees, attributes, sales tax, vendors) through their toolbars
' and collects the message boxes they raise.
Friend Module Maintenance
    ' A fresh store database, signed in as the seeded administrator of business 1.
    Friend Sub UseNewStore(prefix As String)
        ' Options is shared static state, so the business, user and default tax are set again for
        ' each fresh database.
        TestDb.UseNewDatabase(prefix)
        Options.BusinessId = 1
        Options.UserId = 1
        Options.DefaultSalesTaxId = 0
    End Sub

    Friend Sub Tool(frm As Form, name As String)
        ' AllControls walks nested containers, so toolbars inside panels are found; Single throws
        ' unless exactly one toolbar item has the name.
        Dim strips = AllControls(frm).OfType(Of ToolStrip)()
        strips.SelectMany(Function(ts) ts.Items.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = name).PerformClick()
    End Sub

    ' Runs body, answering every message box with answer; returns their texts in order.
    Friend Function Messages(body As Action, Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim said As New List(Of String)
        ' Ui.WhileOpen runs body and passes each dialog to the callback, which answers it and
        ' records its text.
        Ui.WhileOpen(Sub(f) said.Add(Ui.Answer(f, answer)), body)
        Return said
    End Function

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' Depth-first: each control comes before all of its descendants.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module
