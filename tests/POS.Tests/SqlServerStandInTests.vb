' Exercises GenericDbModel(Of SqlConnection) and SqlServer backup and restore against a new
' database holding one widget table and three procedures. WidgetDatabase is the class fixture: it
' creates the database once, which also points the DAL's shared static connection string at it,
' and then deploys Script. Each test instance sets that string again, because other test classes
' move it to their own databases. All tests share one database, so each uses its own descriptions
' and finds rows by id or description instead of counting the table.
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL

' 001's DAL (GenericDbModel, SqlServer) against the SQL Server stand-in that .ci/run starts.
<Collection("Database")>
Public Class SqlServerStandInTests
    Implements IClassFixture(Of SqlServerStandInTests.WidgetDatabase)

    ''' <summary>
    ''' GO lines split the script into batches for Execute_Script. Widget_INS hands back the new
    ''' identity as its RETURN value, and Widget_UPD_Deactivate matches descriptions by prefix.
    ''' </summary>
    Private Const Script As String =
"CREATE TABLE dbo.tblWidget (WidgetId bigint IDENTITY(1,1) PRIMARY KEY, WidgetDescr varchar(50) NOT NULL,
    Price decimal(18,4) NOT NULL, Active bit NOT NULL DEFAULT 1, DateEntered datetime NOT NULL DEFAULT GETDATE())
GO
CREATE PROCEDURE dbo.Widget_INS @WidgetDescr varchar(50), @Price decimal(18,4)
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblWidget (WidgetDescr, Price) VALUES (@WidgetDescr, @Price)
    RETURN SCOPE_IDENTITY()
END
GO
CREATE PROCEDURE dbo.Widget_SEL @Active bit = NULL
AS
    SELECT WidgetId, WidgetDescr, Price, Active, DateEntered FROM dbo.tblWidget
    WHERE @Active IS NULL OR Active = @Active ORDER BY WidgetId
GO
CREATE PROCEDURE dbo.Widget_UPD_Deactivate @WidgetDescr varchar(50)
AS
    UPDATE dbo.tblWidget SET Active = 0 WHERE WidgetDescr LIKE @WidgetDescr + '%'
GO
"

    ' One database per class, created on master and deployed with Execute_Script.
    Public Class WidgetDatabase
        ''' <summary>
        ''' False skips the program's deployment script, so only Script's objects exist. Field
        ''' initialisers run before the constructor body, so the database is already current when
        ''' Execute_Script runs.
        ''' </summary>
        Public ReadOnly Name As String = TestDb.UseNewDatabase("standin", False)
        Public Sub New()
            GenericDbModel(Of SqlConnection).Execute_Script(Script)
        End Sub
    End Class

    Private ReadOnly _db As WidgetDatabase

    Public Sub New(db As WidgetDatabase)
        _db = db
        ' Set again for each test, because UseNewDatabase in other classes leaves the static
        ' string pointing at their databases.
        GenericDbModel(Of SqlConnection).ConnectionString = TestDb.ConnectionString(db.Name)
    End Sub

    Private Shared Function InsertWidget(descr As String, price As Decimal) As Integer
        Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("Widget_INS")
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "WidgetDescr", SqlDbType.VarChar, descr)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Price", SqlDbType.Decimal, price)
        ' Gives the procedure's RETURN value, which is the SCOPE_IDENTITY of the insert.
        Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)
    End Function

    Private Shared Function Widgets() As DataTable
        ' Active is not sent (Nothing), so the procedure's default applies and every row comes back.
        Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable("Widget_SEL", "Active", SqlDbType.Bit, Nothing)
    End Function

    <Fact>
    Public Sub ExecuteScript_DeploysEveryBatch_AndGetTableNamesListsTheTable()
        Dim names = GenericDbModel(Of SqlConnection).GetTableNames().Rows.Cast(Of DataRow)().Select(Function(r) r("TABLE_NAME").ToString())
        ' Procedures are not listed, only the one table.
        Assert.Equal({"tblWidget"}, names.ToArray())
    End Sub

    <Fact>
    Public Sub ExecuteScript_FailingBatch_RollsBackTheWholeScript()
        ' The third batch fails after the first two ran, and the asserts below show that the
        ' CREATE and the INSERT are undone along with it.
        Dim ex = Assert.Throws(Of SqlException)(
            Sub() GenericDbModel(Of SqlConnection).Execute_Script(
                "CREATE TABLE dbo.tblRolledBack (Id int NOT NULL)" & vbCrLf & "GO" & vbCrLf &
                "INSERT INTO dbo.tblWidget (WidgetDescr, Price) VALUES ('rolled back', 1)" & vbCrLf & "GO" & vbCrLf &
                "SELECT * FROM dbo.tblMissing"))
        ' 208 is SQL Server's invalid object name error, raised here for tblMissing.
        Assert.Equal(208, ex.Number)
        Dim names = GenericDbModel(Of SqlConnection).GetTableNames().Rows.Cast(Of DataRow)().Select(Function(r) r("TABLE_NAME").ToString())
        Assert.DoesNotContain("tblRolledBack", names)
        Assert.Empty(Widgets().Select("WidgetDescr = 'rolled back'"))
    End Sub

    <Fact>
    Public Sub ReturnId_GivesTheProcedureReturnValue_AndReturnDataTable_KeepsTheColumnTypes()
        Dim first = InsertWidget("id bolt", 0.1D)
        Dim second = InsertWidget("id nut", 12345678.9012D)
        Assert.True(first > 0)
        ' The identities are consecutive because no other insert runs between these two calls.
        Assert.Equal(first + 1, second)

        Dim row = Widgets().Select("WidgetId = " & second).Single()
        ' decimal(18,4) keeps all four decimal places of 12345678.9012.
        Assert.Equal(12345678.9012D, CDec(row("Price")))
        Assert.Equal("id nut", row("WidgetDescr"))
        Assert.True(CBool(row("Active")))
        Assert.IsType(Of DateTime)(row("DateEntered"))
        Assert.Equal(0.1D, CDec(Widgets().Select("WidgetId = " & first).Single()("Price")))
    End Sub

    <Fact>
    Public Sub ReturnRowCount_CountsTheRowsTheProcedureChanged()
        InsertWidget("count a", 1D)
        InsertWidget("count b", 2D)
        ' 'count' plus '%' matches both rows, while the second prefix matches none and gives 0.
        Assert.Equal(2, GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("Widget_UPD_Deactivate", "WidgetDescr", SqlDbType.VarChar, "count"))
        Assert.Equal(0, GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("Widget_UPD_Deactivate", "WidgetDescr", SqlDbType.VarChar, "nothing like it"))
        ' False returns only inactive rows. The DataTable filter uses * as its LIKE wildcard where
        ' the procedure uses %.
        Assert.Equal(2, GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable("Widget_SEL", "Active", SqlDbType.Bit, False).Select("WidgetDescr LIKE 'count*'").Length)
    End Sub

    <Fact>
    Public Sub BackupThenRestore_BringsBackTheBackedUpRows()
        InsertWidget("backed up", 5D)
        ' A unique file name keeps separate runs from overwriting each other's backups.
        Dim file = Path.Combine(Path.GetTempPath(), "standin_" & Guid.NewGuid().ToString("N") & ".bak")
        Try
            Assert.True(SqlServer.Backup(_db.Name, file))
            InsertWidget("after backup", 6D)

            ' Restore connects through master, since SQL Server cannot restore a database while
            ' the connection is using it.
            Assert.True(SqlServer.Restore(_db.Name, file, TestDb.ConnectionString("master")))

            Dim descrs = Widgets().Rows.Cast(Of DataRow)().Select(Function(r) r("WidgetDescr").ToString()).ToList()
            Assert.Contains("backed up", descrs)
            ' The row added after the backup is gone, showing the restore replaced the data.
            Assert.DoesNotContain("after backup", descrs)
        Finally
            ' Runs even when an assertion fails, so no backup file is left behind.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub MissingProcedure_SurfacesAsSqlException()
        Dim ex = Assert.Throws(Of SqlException)(
            Sub() GenericDbModel(Of SqlConnection).Execute_Command_ReturnId("Widget_DEL", "WidgetId", SqlDbType.BigInt, 1))
        ' 2812 is SQL Server's error for a stored procedure that cannot be found.
        Assert.Equal(2812, ex.Number)
        ' Mono's SqlException.Message repeats the server's text, so the error itself is read.
        Assert.Equal("Could not find stored procedure 'Widget_DEL'.", ex.Errors(0).Message)
    End Sub
End Class
