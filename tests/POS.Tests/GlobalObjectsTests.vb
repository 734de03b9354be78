' Checks the settings kept outside the store database and OptionsLogic's calls that go through the
' database. The first class round-trips the options file, writes and removes the startup Run
' entry, checks that wrong registration codes are refused, and checks that DecimalTextBox gives
' text the option fields can parse back. The second class gives each test a fresh database and
' resets the business, user and terminal ids in the static Options. It then covers terminals, the
' options and business rows, item types, the import map, and how a failed stored procedure call is
' reported. Each test writes the shared Options and reads it back after a save, populate or
' deserialize call.
Imports System.Windows.Forms
Imports System.Drawing
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Data

' 012: the settings kept outside the database (Options.xml, the Run key), the registration check's
' refusals and the number box the option fields rely on.
Public Class GlobalObjectsTests

    <Fact>
    Public Sub OptionsXml_RoundTripsTheSavedSettings()
        ' Each setting gets a value unlike the reset values below, so a deserialize that left
        ' Options alone would fail the asserts.
        Options.MainSqlServerConnectionString = "Data Source=127.0.0.1,14330;Initial Catalog=Shop"
        Options.WindowState = FormWindowState.Maximized
        Options.WindowSize = New Size(1024, 700)
        Options.ShowSplash = False
        Options.CheckForUpdates = True
        Options.POSBgImage = "bg.png"
        Options.MerchantVTAppFile = "vt.exe"
        Options.MerchantVTDllFile = "vt.dll"
        ' SerializeOptions takes no arguments and writes out the current static Options.
        OptionsLogic.SerializeOptions()

        ' Every saved field is reset before the read-back, so each assert proves its value came
        ' from the file.
        Options.MainSqlServerConnectionString = Nothing
        Options.WindowState = FormWindowState.Normal
        Options.WindowSize = Size.Empty
        Options.ShowSplash = True
        Options.CheckForUpdates = False
        Options.POSBgImage = Nothing
        Options.MerchantVTAppFile = Nothing
        Options.MerchantVTDllFile = Nothing
        OptionsLogic.DeSerializeOptions()

        Assert.Equal("Data Source=127.0.0.1,14330;Initial Catalog=Shop", Options.MainSqlServerConnectionString)
        Assert.Equal(FormWindowState.Maximized, Options.WindowState)
        Assert.Equal(New Size(1024, 700), Options.WindowSize)
        Assert.False(Options.ShowSplash)
        Assert.True(Options.CheckForUpdates)
        Assert.Equal({"bg.png", "vt.exe", "vt.dll"}, {Options.POSBgImage, Options.MerchantVTAppFile, Options.MerchantVTDllFile})
    End Sub

    <Fact>
    Public Sub RunOnStartup_WritesAndRemovesTheRunEntry()
        ' Both calls act on the same entry, which WillRunOnStartup reads back, so a passing run
        ' leaves no entry behind.
        OptionsLogic.RunOnStartup(True)
        Assert.True(OptionsLogic.WillRunOnStartup())
        OptionsLogic.RunOnStartup(False)
        Assert.False(OptionsLogic.WillRunOnStartup())
    End Sub

    <Fact>
    Public Sub ValidateRegistrationCode_RefusesAWrongCode()
        ' A well-formed but wrong code and an empty code are both refused.
        Assert.False(OptionsLogic.ValidateRegistrationCode("My Store", "1 Main St", "", 1, "ABCDE-ABCDE-ABCDE-ABCDE-ABCDE"))
        Assert.False(OptionsLogic.ValidateRegistrationCode("My Store", "1 Main St", "", 1, ""))
    End Sub

    ' OptionsForm reads the pole fields back with Integer.Parse and the drawer amount with
    ' Decimal.Parse; Recon reads Amount while the user is still typing.
    <Fact>
    Public Sub DecimalTextBox_ShowsParsableNumbersAndAmountIsZeroUntilANumberIsTyped()
        ' With no decimals and the NonDollar format, the text must come back as something
        ' Integer.Parse accepts.
        Using baud As New GuiLogic.DecimalTextBox With {.DecimalPlaces = 0, .FormatType = GuiLogic.DecimalTextBox.FormatTypeEnum.NonDollar},
              amount As New GuiLogic.DecimalTextBox With {.DecimalPlaces = 2}
            baud.Text = 19200.ToString()
            Assert.Equal(19200, Integer.Parse(baud.Text))
            ' ToString and Parse both use the current culture, so the round trip holds whatever
            ' the decimal separator is.
            amount.Text = 1234.5D.ToString()
            Assert.Equal(1234.5D, Decimal.Parse(amount.Text))
            Assert.Equal(1234.5D, amount.Amount)
            ' Empty text and a lone minus sign both occur mid-typing, and Amount reads each of
            ' them as 0.
            amount.Text = ""
            Assert.Equal(0D, amount.Amount)
            amount.Text = "-"
            Assert.Equal(0D, amount.Amount)
        End Using
    End Sub
End Class

' 012 OptionsLogic against the database: terminals, the options row, the business row, item types,
' the import map, and backup/restore.
<Collection("Database")>
Public Class GlobalObjectsDbTests

    ''' <summary>
    ''' Options is static and earlier tests leave ids behind, so business 1, which is the seeded
    ''' business, user 1 and terminal 0 (none yet) are set again.
    ''' </summary>
    Private Shared Sub UseNewStore(prefix As String)
        TestDb.UseNewDatabase(prefix)
        Options.BusinessId = 1
        Options.UserId = 1
        Options.TerminalId = 0
    End Sub

    <Fact>
    Public Sub Terminals_AreInsertedCountedAuthenticatedListedAndDeactivated()
        UseNewStore("terminals")
        ' A new store has no terminals, so authentication fails until one is inserted.
        Assert.Equal(0, OptionsLogic.GetTerminalCount())
        Assert.False(OptionsLogic.AuthenticateTerminal())

        Dim id As Integer = OptionsLogic.InsertTerminal()
        Assert.True(id > 0)
        Assert.Equal(1, OptionsLogic.GetTerminalCount())
        ' AuthenticateTerminal also stores the found id in Options.TerminalId.
        Assert.True(OptionsLogic.AuthenticateTerminal())
        Assert.Equal(id, Options.TerminalId)
        Dim listed As DataRow = OptionsLogic.SelectTerminalNameList().Rows.Cast(Of DataRow)().Single()
        Assert.Equal({id.ToString(), Environment.MachineName}, {listed("TerminalId").ToString(), listed("ComputerName").ToString()})

        ' Deactivation removes the terminal from the count and from authentication, which resets
        ' Options.TerminalId to 0, and a second deactivation returns False.
        Assert.True(OptionsLogic.DeactivateTerminal(id))
        Assert.Equal(0, OptionsLogic.GetTerminalCount())
        Assert.False(OptionsLogic.AuthenticateTerminal())
        Assert.Equal(0, Options.TerminalId)
        Assert.False(OptionsLogic.DeactivateTerminal(id))
    End Sub

    <Fact>
    Public Sub Options_AreSavedAndReadBack()
        UseNewStore("options")
        Options.TerminalId = OptionsLogic.InsertTerminal()
        Options.City = "Springfield"
        Options.AcceptEBT = True
        Options.DecimalPlaces = 3
        Options.DrawerStartingAmount = 150.25D
        Options.PoleBaudRate = 19200
        Options.ReportPrintSalesReport = Options.PrintOptions.Details
        ' Fields belonging to both the business row and the terminal row are saved in one call.
        Assert.True(OptionsLogic.SaveOptions())

        Options.City = Nothing
        Options.AcceptEBT = False
        Options.DecimalPlaces = 2
        Options.DrawerStartingAmount = 0D
        Options.PoleBaudRate = 9600
        Options.ReportPrintSalesReport = Options.PrintOptions.NoPrint
        ' DrawerOpen and SessionOpen are set True first, so the populate is seen to derive them;
        ' both come back False because no drawer or session is open.
        Options.DrawerOpen = True
        Options.SessionOpen = True
        OptionsLogic.PopulateOptions()

        Assert.Equal("Springfield", Options.City)
        Assert.True(Options.AcceptEBT)
        Assert.Equal(3, Options.DecimalPlaces)
        Assert.Equal(150.25D, Options.DrawerStartingAmount)
        Assert.Equal(19200, Options.PoleBaudRate)
        Assert.Equal(Options.PrintOptions.Details, Options.ReportPrintSalesReport)
        Assert.False(Options.DrawerOpen)
        Assert.False(Options.SessionOpen)

        ' An open store session shows in the options row.
        Assert.True(New POS.Session.Data.SessionLogic().InsertBeginSession() > 0)
        ' Populated again after the session begins, the flag now reads True.
        OptionsLogic.PopulateOptions()
        Assert.True(Options.SessionOpen)
    End Sub

    ' Options_UPD saves the business row and the terminal row; anything short of both is a failure.
    <Fact>
    Public Sub SaveOptions_FailsWhenTheTerminalRowIsMissing()
        UseNewStore("optionsnoterm")
        ' Terminal 999 has no row, so the save counts as failed even though the business row
        ' exists.
        Options.TerminalId = 999
        Assert.False(OptionsLogic.SaveOptions())
    End Sub

    ' The seeded business is unregistered: its row is read into Options and refused; a business
    ' that isn't there is refused too.
    <Fact>
    Public Sub AuthenticateRegistrationCode_RefusesTheUnregisteredBusinessAndAMissingOne()
        UseNewStore("registration")
        ' BusinessName is cleared so the assert proves the business row was still read even though
        ' the code was refused.
        Options.BusinessName = Nothing
        Assert.False(OptionsLogic.AuthenticateRegistrationCode())
        Assert.Equal("My Store", Options.BusinessName)
        Assert.Equal(1, Options.TerminalsAllowed)

        ' A business id with no row is refused rather than raising an error.
        Options.BusinessId = 999
        Assert.False(OptionsLogic.AuthenticateRegistrationCode())
    End Sub

    <Fact>
    Public Sub ItemTypesAndTheInventoryImportMap_AreRead()
        UseNewStore("types")
        Assert.Contains("Single Item", OptionsLogic.SelectTypesByOwner("Item").Rows.Cast(Of DataRow)().Select(Function(r) r("TypeDescr").ToString()))

        Dim map As DataTable = New UtilityLogic().SelectImportMap("Inventory")
        ' The map's columns come in a fixed order: property, column, SQL type name and Required
        ' flag.
        Assert.Equal({"PropertyName", "ColumnName", "DataType", "Required"}, map.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        For Each row As DataRow In map.Rows
            ' Enum.Parse throws on an unknown name and so fails the test, which means every
            ' DataType must name a SqlDbType member.
            [Enum].Parse(GetType(SqlDbType), row("DataType").ToString())
        Next
        Assert.True(CBool(map.Select("ColumnName = 'SKU'").Single()("Required")))
    End Sub

    ' ExceptionHandler reports a failed call and lets the caller return its failure value.
    <Fact>
    Public Sub DataErrors_AreReportedAndTheCallerReturnsNothing()
        ' deploy:=False leaves the database without its schema, so the Type_SEL call fails.
        TestDb.UseNewDatabase("noschema", deploy:=False)
        ' The table starts non-null, so Assert.Null shows that the method itself returned Nothing
        ' after the error.
        Dim result As DataTable = New DataTable()
        ' DialogResult.OK is passed along with the call, and exactly one message is expected,
        ' naming the failed procedure.
        Dim said = Maintenance.Messages(Sub() result = OptionsLogic.SelectTypesByOwner("Item"), DialogResult.OK)
        Assert.Null(result)
        Assert.Contains("Type_SEL", Assert.Single(said))
    End Sub
End Class
