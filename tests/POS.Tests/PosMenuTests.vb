' Drives the main POS window's menus and the Options form through the shown UI. Each test prepares
' a store with SignIn, shows the main form with ShowMain, and clicks items through Menu, which
' finds them anywhere in menuMain's nested drop-downs. Run wraps the click in Ui.WhileOpen, so
' each form that opens goes to the next answer callback in turn, and it checks afterwards that
' every answer was used. The constructor points POS_DEVICE_LOG at a per-instance temp file, and
' Dispose clears it, deletes the file and disposes the main form. UpdateStandIn runs an external
' update service on a fixed local port for the update-check test.
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Data
Imports POS.Inventory.Data
Imports POS.SalesTax.Data

' The main window's menus (Manage, Tools, Help, Tweet, File) and the Options dialog, driven as the program
' joins them on the SQL Server stand-in; each dialog a menu opens is answered as it appears.
<Collection("Database")>
Public Class PosMenuTests
    Implements IDisposable

    ''' <summary>
    ''' The Guid suffix gives each test instance its own log file, so a test reading it sees only
    ''' output from its own run.
    ''' </summary>
    Private ReadOnly _deviceLog As String = Path.Combine(Path.GetTempPath(), "pos_menu_" & Guid.NewGuid().ToString("N") & ".log")
    Private _pos As POS.CashFootprintPOS

    Public Sub New()
        ' This is set in the constructor, before any form exists, so device output produced during
        ' the test goes to this file.
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", _deviceLog)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' _pos is set only by tests that call ShowMain. The IsDisposed check covers a form that is
        ' already gone by the time the test ends.
        If _pos IsNot Nothing AndAlso Not _pos.IsDisposed Then _pos.Hide() : _pos.Dispose()
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", Nothing)
        ' Tests that never print leave no file, so the delete runs only when the file exists.
        If File.Exists(_deviceLog) Then File.Delete(_deviceLog)
    End Sub

    ' A fresh store signed in as the administrator with the given permissions on a new terminal.
    Private Sub SignIn(prefix As String, ParamArray permissions As String())
        Maintenance.UseNewStore(prefix)
        ' The terminal is created and made current before options are loaded.
        Options.TerminalId = OptionsLogic.InsertTerminal()
        OptionsLogic.PopulateOptions(True)
        ' These overrides come after PopulateOptions, so the values it loads cannot replace them.
        Options.UserName = "admin" : Options.PolePortName = "None" : Options.PromptStartingAmount = False
        ' LOGIN and POS are added to whatever the test passes, and every code maps to True.
        ' Passing "POS" again would duplicate a key and make ToDictionary throw.
        Options.UserPermissionCollection = permissions.Concat({"LOGIN", "POS"}).ToDictionary(Function(k) k, Function(k) True)
    End Sub

    Private Sub ShowMain()
        _pos = New POS.CashFootprintPOS()
        ' Show is non-modal, so control returns to the test, which then drives the form directly.
        _pos.Show()
    End Sub

    Private Function Item(name As String) As ToolStripMenuItem
        ' The lambda is declared as Nothing first so that its own body can call it recursively.
        Dim all As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        ' Flattens the menu depth-first, yielding each menu item followed by all its descendants.
        ' OfType skips separators and other non-menu items.
        all = Function(items) items.OfType(Of ToolStripMenuItem)().SelectMany(Function(i) {i}.Concat(all(i.DropDownItems)))
        ' Single throws if the name is missing or appears twice, so a renamed or duplicated item
        ' fails the test at once.
        Return all(Ui.Find(Of MenuStrip)(_pos, "menuMain").Items).Single(Function(i) i.Name = name)
    End Function

    ' Runs body and hands each dialog that opens meanwhile to the next answer, in order.
    Private Shared Sub Run(body As Action, ParamArray answers As Action(Of Form)())
        ' Counts the answers used. An extra dialog makes answers(i) throw, and a missing one fails
        ' the Assert.Equal below.
        Dim i As Integer = 0
        Ui.WhileOpen(Sub(f)
                         answers(i)(f)
                         i += 1
                     End Sub, body)
        Assert.Equal(answers.Length, i)
    End Sub

    Private Sub Menu(name As String, ParamArray answers As Action(Of Form)())
        ' Menu(name, close) with one answer expects the click to open exactly one dialog.
        Run(Sub() Item(name).PerformClick(), answers)
    End Sub

    ' A button clicks only while shown, so the tab pages holding it are brought to the front first.
    Private Shared Sub Press(f As Form, name As String)
        ' Without Reveal, PerformClick on a button inside a hidden tab page would do nothing.
        Reveal(Ui.Find(Of Button)(f, name)).PerformClick()
    End Sub

    Private Shared Function Reveal(Of T As Control)(control As T) As T
        Dim c As Control = control
        While c IsNot Nothing
            ' Walks up through every ancestor and selects each TabPage in its parent TabControl,
            ' so tabs nested inside tabs are all brought forward.
            If TypeOf c Is TabPage Then DirectCast(c.Parent, TabControl).SelectedTab = DirectCast(c, TabPage)
            c = c.Parent
        End While
        Return control
    End Function

    Private Shared Function Says(said As List(Of String), result As DialogResult) As Action(Of Form)
        ' Whatever text Ui.Answer returns for the form is added to the shared list, so later
        ' asserts can inspect messages by the order they appeared.
        Return Sub(f) said.Add(Ui.Answer(f, result))
    End Function

    ' --- Manage ---

    <Fact>
    Public Sub Manage_OpensEachMaintenanceDialog()
        ' One permission is granted for each Manage area whose item is clicked below.
        SignIn("menu_manage", "CUST", "EMP", "INV", "TAX", "VEND")
        ShowMain()
        Dim opened As New List(Of String)
        ' Records which form opened, then cancels it so that nothing is saved.
        Dim close As Action(Of Form) = Sub(f)
                                           opened.Add(f.GetType().Name)
                                           Ui.Answer(f, DialogResult.Cancel)
                                       End Sub
        For Each name In {"SalesTaxToolStripMenuItem", "CustomersToolStripMenuItem", "EmployeesToolStripMenuItem", "InventoryToolStripMenuItem",
                          "AttributesToolStripMenuItem", "GlobalPriceAdjustmentToolStripMenuItem", "ReceiveInventoryToolStripMenuItem",
                          "ImportInventoryToolStripMenuItem", "VendorsToolStripMenuItem"}
            Menu(name, close)
        Next
        ' The expected order matches the clicks. Menu names and form types differ, for example
        ' Employees opens Users and GlobalPriceAdjustment opens ItemPriceAdjustment.
        Assert.Equal({"SalesTax", "Customers", "Users", "Inventory", "Attributes", "ItemPriceAdjustment", "Receiving", "ImportWizardMain", "Vendors"}, opened)
    End Sub

    ' --- Tools > Options ---

    <Fact>
    Public Sub Options_EditedOnEveryTab_AreSavedAndReadBack()
        SignIn("menu_opts", "OPT", "TAX", "TWEET")
        ' InsertSalesTax returns the new id, which is picked in the combo and then checked after
        ' the reload.
        Dim taxId As Integer = New SalesTaxLogic().InsertSalesTax(0, "State", 7.5D)
        ShowMain()
        ' Before the options are saved there is no marketing token, so Tweet stays unavailable
        ' even with the TWEET permission.
        Assert.False(Item("TweetToolStripMenuItem").Available)
        Menu("OptionsToolStripMenuItem",
             Sub(f)
                 Ui.Find(Of TextBox)(f, "txtTerminalDescr").Text = "Front"
                 Ui.Find(Of TextBox)(f, "txtCity").Text = "Springfield"
                 Ui.Find(Of ComboBox)(f, "cboSatesTax").SelectedValue = taxId
                 Ui.Find(Of CheckBox)(f, "chkAcceptEBT").Checked = True
                 Ui.Find(Of CheckBox)(f, "chkEnableTranSave").Checked = True
                 ' Finds the top-level Administration node, then its one child labelled Post to
                 ' Twitter. Checking it is read back later through the table for user -1.
                 Ui.Find(Of TreeView)(f, "tvwPermissions").Nodes.Find("Administration", False).Single().Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Post to Twitter").Checked = True
                 ' The field is looked up only as Control, so the test does not depend on its
                 ' concrete type.
                 Ui.Find(Of Control)(f, "txtDrawerStartingAmount").Text = "100.00"
                 Ui.Find(Of TextBox)(f, "txtMarketingAccessToken").Text = "tok-1"
                 Ui.Find(Of TextBox)(f, "txtMarketingAccessSecret").Text = "sec-1"
                 Ui.Find(Of RadioButton)(f, "rbtnReportVoidReportDetails").Checked = True
                 ' OK saves and closes the dialog, which uses the one answer this Menu call
                 ' expects.
                 Ui.Click(f, "btnOK")
             End Sub)
        ' The menus follow the saved options: a token shows Tweet, work orders show Open/Save.
        Assert.True(Item("TweetToolStripMenuItem").Available)
        ' After EnableTranSave was checked and saved, the toolbar's btnOpen is available.
        Assert.True(Ui.Find(Of ToolStrip)(_pos, "tsMain").Items("btnOpen").Available)

        ' The in-memory values are cleared so that what PopulateOptions reloads must come from the
        ' database. Otherwise the asserts could pass on values that were never saved.
        Options.TerminalDescr = Nothing : Options.City = Nothing : Options.DefaultSalesTaxId = 0 : Options.AcceptEBT = False
        Options.MarketingAccessToken = Nothing : Options.DrawerStartingAmount = 0 : Options.ReportPrintVoidReport = Options.PrintOptions.NoPrint
        OptionsLogic.PopulateOptions(True)
        Assert.Equal({"Front", "Springfield", "tok-1"}, {Options.TerminalDescr, Options.City, Options.MarketingAccessToken})
        ' CInt turns the saved 100.00 into 100 so that both values compare as integers.
        Assert.Equal({taxId, 100}, {Options.DefaultSalesTaxId, CInt(Options.DrawerStartingAmount)})
        Assert.True(Options.AcceptEBT AndAlso Options.EnableTranSave)
        Assert.Equal(Options.PrintOptions.Details, Options.ReportPrintVoidReport)
        Dim defaults As DataTable = New POS.Users.Data.UserPermissionLogic().SelectUserPermission(-1)
        ' Reads the first row whose description matches and converts its PermissionGranted column
        ' to Boolean.
        Assert.True(CBool(defaults.Select("PermissionDescr = 'Post to Twitter'")(0)("PermissionGranted")))
    End Sub

    <Fact>
    Public Sub Options_RefuseABlankTerminalNameAndAMissingBackgroundImage()
        SignIn("menu_optbad")
        ' The form is created directly, with no main window, and shown non-modally so the test can
        ' edit it and try to close it.
        Using f As New POS.OptionsForm()
            f.Show()
            ' A single space is enough to trip the blank-name check.
            Ui.Find(Of TextBox)(f, "txtTerminalDescr").Text = " "
            ' Setting DialogResult to OK and closing runs the form's save validation.
            ' Maintenance.Messages answers each message box with OK and returns their texts.
            Dim said = Maintenance.Messages(Sub()
                                                f.DialogResult = DialogResult.OK
                                                f.Close()
                                            End Sub, DialogResult.OK)
            Assert.Equal({"Invalid Terminal Name."}, said)
            ' Still visible means the close was refused after the message.
            Assert.True(f.Visible)
            Ui.Find(Of TextBox)(f, "txtTerminalDescr").Text = "Front"
            ' A file name under the temp folder that the test expects not to exist, which triggers
            ' the background-image check.
            Ui.Find(Of TextBox)(f, "txtPOSBgImage").Text = Path.Combine(Path.GetTempPath(), "no_such_image.png")
            said = Maintenance.Messages(Sub()
                                            f.DialogResult = DialogResult.OK
                                            f.Close()
                                        End Sub, DialogResult.OK)
            Assert.Equal({"The POS Background Image file does not exist."}, said)
            Assert.True(f.Visible)
            ' Neither attempt saved anything, so the valid "Front" from the second attempt never
            ' reached Options.
            Assert.NotEqual("Front", Options.TerminalDescr)
        End Using
    End Sub

    <Fact>
    Public Sub Options_SalesTaxButton_ReloadsTheTaxGroupsAfterTheSalesTaxDialog()
        SignIn("menu_opttax", "TAX")
        Using f As New POS.OptionsForm()
            f.Show()
            Run(Sub() Press(f, "btnSalesTax"),
                Sub(st)
                    ' The row is added while the Sales Tax dialog is still open. "City" can then
                    ' only appear in the combo if the Options form reloads it after that dialog
                    ' closes.
                    Call New SalesTaxLogic().InsertSalesTax(0, "City", 1.5D)
                    st.Close()
                End Sub)
            ' The combo's items are bound rows, so each one is read as a DataRowView by its
            ' SalesTaxDescr column.
            Dim groups = Ui.Find(Of ComboBox)(f, "cboSatesTax").Items.Cast(Of DataRowView)().Select(Function(r) r("SalesTaxDescr").ToString())
            Assert.Contains("City", groups)
        End Using
    End Sub

    <Fact>
    Public Sub Options_PrinterTest_PrintsASampleReceiptOnTheDeviceBeingEdited()
        SignIn("menu_optprn")
        ' The saved name differs from the typed "Unit9", so the log shows whether the test print
        ' used the form's unsaved values.
        Options.PrinterOPOSDeviceName = "SavedUnit"
        Using f As New POS.OptionsForm()
            f.Show()
            Dim driver = Ui.Find(Of ComboBox)(f, "cboPrinterDriver")
            ' FindStringExact returns -1 when there is no match, which would leave no driver
            ' selected.
            driver.SelectedIndex = driver.FindStringExact("OPOS Driver")
            Ui.Find(Of TextBox)(f, "txtDeviceName").Text = "Unit9"
            ' No printer is installed here; the test button needs one chosen in the list.
            Dim printers = Ui.Find(Of ComboBox)(f, "cboPrinters")
            ' Items.Add returns the new item's index, which is selected at once.
            printers.SelectedIndex = printers.Items.Add("Receipt")
            Press(f, "btnTestPrinterDrawer")
        End Using
        ' The log is read after Using has disposed the form.
        Dim log As String = File.ReadAllText(_deviceLog)
        Assert.Contains("OPOS printer Unit9: ", log)
        Assert.Contains("Sale: #23456", log)
        ' The saved device name must not appear, so only the edited value reached the printer.
        Assert.DoesNotContain("SavedUnit", log)
    End Sub

    <Fact>
    Public Sub Options_TerminalsList_RemovesAnotherTerminalButNotThisOne()
        SignIn("menu_optterm")
        ' With three allowed, the group title reads "n of 3 used".
        Options.TerminalsAllowed = 3
        Dim other As Integer = OptionsLogic.InsertTerminal()
        ' The second terminal gets another computer name and description, so the list can tell it
        ' apart from this machine's terminal. Its integer id is concatenated straight into the
        ' SQL.
        GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(GenericDbModel(Of SqlClient.SqlConnection).Create_Command("UPDATE dbo.tblTerminal SET ComputerName = 'OTHER-PC', TerminalDescr = 'Back' WHERE TerminalId = " & other, CommandType.Text))
        Using f As New POS.OptionsForm()
            f.Show()
            ' Reveal brings the list's tab to the front before its items and buttons are used.
            Dim list = Reveal(Ui.Find(Of ListView)(f, "lvwTerminals"))
            Assert.Equal("Terminals: 2 of 3 used", Ui.Find(Of GroupBox)(f, "grpTerminals").Text)
            ' Column 1 holds the computer name, which identifies this machine's own row.
            Dim mine = list.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = Environment.MachineName)
            Dim back = list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Back")
            back.Selected = False : mine.Selected = True
            ' With this machine's own terminal selected, Remove is disabled.
            Assert.False(Ui.Find(Of Button)(f, "btnRemoveTerminal").Enabled)
            mine.Selected = False : back.Selected = True
            Assert.True(Ui.Find(Of Button)(f, "btnRemoveTerminal").Enabled)
            ' The confirmation is answered Yes, so the other terminal is deactivated and the count
            ' drops from 2 to 1.
            Dim said = Maintenance.Messages(Sub() Press(f, "btnRemoveTerminal"), DialogResult.Yes)
            Assert.StartsWith("Are you sure you want to deactivate", said.Single())
            Assert.Equal("Terminals: 1 of 3 used", Ui.Find(Of GroupBox)(f, "grpTerminals").Text)
        End Using
        ' The database agrees with the title: one terminal remains.
        Assert.Equal(1, OptionsLogic.GetTerminalCount())
    End Sub

    <Fact>
    Public Sub Restore_OfAMissingBackupFile_FailsWithTheCodesOwnMessage()
        SignIn("menu_restore")
        Dim ok As Boolean = True
        ' ok starts True, so Assert.False proves RestoreDatabase returned False. Its single
        ' message is answered OK.
        Dim said = Maintenance.Messages(Sub() ok = OptionsLogic.RestoreDatabase(Path.Combine(Path.GetTempPath(), "no_such_backup.bak")), DialogResult.OK)
        Assert.False(ok)
        Assert.Contains("no_such_backup.bak", said.Single())
    End Sub

    ' --- Help, Tweet, File ---

    <Fact>
    Public Sub Help_AboutAndRegistration_OpenWithoutAnEvaluationChoice()
        SignIn("menu_help", "OPT")
        ShowMain()
        ' evalEnabled starts True, so the later Assert.False proves the button state was actually
        ' read.
        Dim evalEnabled As Boolean = True
        Dim about As String = Nothing
        ' Joins the form's type name and the answer text, so one string checks which dialog
        ' opened.
        Menu("AboutToolStripMenuItem", Sub(f) about = f.GetType().Name & ": " & Ui.Answer(f, DialogResult.OK))
        Assert.StartsWith("AboutBox: ", about)
        Menu("RegistrationToolStripMenuItem", Sub(f)
                                                  evalEnabled = Ui.Find(Of Button)(f, "btnEval").Enabled
                                                  Ui.Answer(f, DialogResult.Cancel)
                                              End Sub)
        Assert.False(evalEnabled)
    End Sub

    <Fact>
    Public Sub CheckForUpdates_MapsTheServiceAnswersToThePrompts()
        Using New UpdateStandIn()
            ' POS.My.MyApplication is looked up by name in the POS assembly and created by
            ' reflection.
            Dim app As Object = Activator.CreateInstance(GetType(POS.CashFootprintPOS).Assembly.GetType("POS.My.MyApplication"))
            ' check(version, show, force) calls CheckForUpdates by reflection with the arguments
            ' in that order.
            Dim check = Sub(ver As String, show As Boolean, force As Boolean) app.GetType().GetMethod("CheckForUpdates").Invoke(app, {ver, show, force})
            Dim said As New List(Of String)
            Run(Sub() check("0.0.0.1", True, True), Says(said, DialogResult.No))
            Run(Sub() check("999.0.0.0", True, True), Says(said, DialogResult.OK))
            Assert.Contains("is now available.  Would you like to download now?", said(0))
            Assert.StartsWith("Lucky you.", said(1))
            ' On a start (not forced), "Stop Checking" turns the check off.
            Options.CheckForUpdates = True
            ' The prompt text is added as said(2), but only the effect on Options.CheckForUpdates
            ' is asserted.
            Run(Sub() check("0.0.0.1", False, False), Says(said, DialogResult.Cancel))
            Assert.False(Options.CheckForUpdates)
        End Using
    End Sub

    <Fact>
    Public Sub Tweet_PostsTheStatusWithTheTokenFromOptions()
        SignIn("menu_tweet", "TWEET")
        ' The token and secret go straight into Options, which the Tweet dialog then uses.
        Options.MarketingAccessToken = "tok-menu" : Options.MarketingAccessSecret = "sec-menu"
        ' The Guid makes the status unique, so the record file cannot match an earlier run.
        Dim status As String = "menu tweet " & Guid.NewGuid().ToString("N")
        Using New TwitterStandIn()
            ShowMain()
            Menu("TweetToolStripMenuItem", Sub(f)
                                               Ui.Find(Of TextBox)(f, "txtStatus").Text = status
                                               Ui.Click(f, "btnSend")
                                           End Sub)
        End Using
        ' The record line holds the token and the status separated by tabs.
        Assert.Contains(vbTab & "tok-menu" & vbTab & status, File.ReadAllText(TwitterStandIn.Record))
    End Sub

    <Fact>
    Public Sub RunOnStartup_IsSetAndClearedFromTheFileMenu()
        SignIn("menu_run")
        ShowMain()
        Dim runItem = Item("RunOnWindowsStartupToolStripMenuItem")
        ' A fresh store starts unchecked. Each click toggles the setting, and the result is read
        ' back through WillRunOnStartup.
        Assert.False(runItem.Checked)
        runItem.PerformClick()
        Assert.True(OptionsLogic.WillRunOnStartup())
        runItem.PerformClick()
        Assert.False(OptionsLogic.WillRunOnStartup())
    End Sub

    <Fact>
    Public Sub Exit_WithASaleOnScreen_IsCancelledOrVoidsTheSale()
        SignIn("menu_exit", "VOID")
        Options.PrinterDriver = "POSX_or_EPSON_Windows_Driver" : Options.PrinterDeviceName = "Receipt"
        ' The Single Item type's id is looked up by its description rather than assumed.
        Dim typeId As Integer = CInt(POS.Inventory.GuiLogic.ItemTypeGuiLogic.SelectItemTypes().Select("TypeDescr = 'Single Item'")(0)("TypeId"))
        Call New ItemLogic().InsertItem("APPLE", "", "Apple", 50, 0, 0, True, True, False, 10D, 4D, False, False, False, 0, typeId)
        ShowMain()
        Dim box = Ui.Find(Of GuiLogic.SearchTextBox)(_pos, "txtItemSearch")
        box.Text = "APPLE"
        _pos.ActiveControl = box
        ' ProcessCmdKey is protected on Form, so it is called by reflection with an empty Message.
        ' Enter with the search box active adds the typed item to the sale.
        GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_pos, {New Message(), Keys.Enter})
        ' Reads the private _TranLogic field. A non-null value means a sale is open.
        Dim tran = Function() GetType(POS.CashFootprintPOS).GetField("_TranLogic", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_pos)
        Assert.NotNull(tran())

        Dim said As New List(Of String)
        ' Answering No keeps the sale open and the window shown.
        Menu("ExitToolStripMenuItem", Says(said, DialogResult.No))
        Assert.StartsWith("Are you sure you want to Void the current transaction?", said(0))
        Assert.True(_pos.Visible)
        Assert.NotNull(tran())

        ' Yes confirms the void and OK dismisses the result. said now holds three texts, with the
        ' void confirmation at index 2.
        Menu("ExitToolStripMenuItem", Says(said, DialogResult.Yes), Says(said, DialogResult.OK))
        Assert.Equal("Transaction voided successfully.", said(2))
        Assert.False(_pos.Visible)
        ' Exactly one void row is written.
        Assert.Equal(1, CInt(GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(
            GenericDbModel(Of SqlClient.SqlConnection).Create_Command("SELECT COUNT(*) AS N FROM dbo.tblTransactionVoid", CommandType.Text)).Rows(0)("N")))
    End Sub
End Class

' Starts the update service stand-in on 127.0.0.1:14333 (the app.config's endpoint) unless one is
' already listening there, and stops the one it started.
Public Class UpdateStandIn
    Implements IDisposable

    ''' <summary>
    ''' Stays Nothing when a service was already listening, so Dispose leaves that process alone.
    ''' </summary>
    Private ReadOnly _process As Process

    Public Sub New()
        If Listening() Then Return
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test's base directory until a folder containing stubs/UpdateService is
        ' found.
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs", "UpdateService"))
            dir = dir.Parent
        End While
        ' Takes the first UpdateService.dll found anywhere under bin, whatever the build
        ' configuration folder is.
        Dim dll As String = Directory.GetFiles(Path.Combine(dir.FullName, "stubs", "UpdateService", "bin"), "UpdateService.dll", SearchOption.AllDirectories).First()
        _process = Process.Start(New ProcessStartInfo("dotnet", """" & dll & """ --port 14333 --latest 1.0.0.0") With {.UseShellExecute = False})
        ' Polls every 100 ms for up to 30 seconds. No error is raised if the service never starts,
        ' so the update test fails later instead.
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        While Not Listening() AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
        End While
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using c As New TcpClient()
                ' A successful connect means something is listening. A refused or failed connect
                ' raises SocketException and the function returns False.
                c.Connect("127.0.0.1", 14333)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills only the process this instance started, and only if it is still running.
        If _process IsNot Nothing AndAlso Not _process.HasExited Then _process.Kill()
    End Sub
End Class
