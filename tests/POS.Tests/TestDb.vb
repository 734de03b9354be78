Imports System.Data.SqlClient
Imports CalteTia.Business.DAL

' Every test shares the DAL's one static connection string and the WinForms message loop, so
' they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The SQL Server stand-in (stubs/SqlServer) that .ci/run starts before the tests.
Friend Module TestDb
    Friend ReadOnly Server As String = If(Environment.GetEnvironmentVariable("POS_SQL_SERVER"), "127.0.0.1,14330")

    Friend Function ConnectionString(database As String) As String
        Return String.Format("Data Source={0};Initial Catalog={1};User ID=sa;Password=pos", Server, database)
    End Function

    ' The program's deployment script, read from the source tree.
    Friend Function DeploymentScript() As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(dir.FullName, "004_POS"))
            dir = dir.Parent
        End While
        Return IO.File.ReadAllText(Path.Combine(dir.FullName, "004_POS", "src", "Resources", "Master_Deployment.sql"))
    End Function

    ' Creates a fresh database, points the DAL at it and, unless told not to, deploys the
    ' program's script into it. Returns the database name.
    Friend Function UseNewDatabase(prefix As String, Optional deploy As Boolean = True) As String
        Dim name As String = prefix & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        GenericDbModel(Of SqlConnection).ConnectionString = ConnectionString("master")
        GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(
            GenericDbModel(Of SqlConnection).Create_Command("CREATE DATABASE [" & name & "]", CommandType.Text))
        GenericDbModel(Of SqlConnection).ConnectionString = ConnectionString(name)
        If deploy Then GenericDbModel(Of SqlConnection).Execute_Script(DeploymentScript())
        Return name
    End Function
End Module
