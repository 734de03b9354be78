// Stand-in for SQL Server Compact (System.Data.SqlServerCe), an embedded engine that is not served
// and can't be had here. The program only compares connection types with these classes and casts
// to them on the Compact branches; it always runs on SQL Server. So these are the called types,
// built on the ADO.NET base classes, and opening a Compact database says plainly that it can't.
using System.Data;
using System.Data.Common;

namespace System.Data.SqlServerCe
{
    public sealed class SqlCeConnection : DbConnection
    {
        private string _connectionString = "";
        public SqlCeConnection() { }
        public SqlCeConnection(string connectionString) { _connectionString = connectionString ?? ""; }
        public override string ConnectionString { get { return _connectionString; } set { _connectionString = value ?? ""; } }
        public override string Database { get { return ""; } }
        public override string DataSource { get { return ""; } }
        public override string ServerVersion { get { return ""; } }
        public override ConnectionState State { get { return ConnectionState.Closed; } }
        public override void ChangeDatabase(string databaseName) { throw NotAvailable(); }
        public override void Close() { }
        public override void Open() { throw NotAvailable(); }
        public override DataTable GetSchema(string collectionName) { throw NotAvailable(); }
        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) { throw NotAvailable(); }
        protected override DbCommand CreateDbCommand() { return new SqlCeCommand { Connection = this }; }

        internal static NotSupportedException NotAvailable()
        {
            return new NotSupportedException("SQL Server Compact is not available on this machine.");
        }
    }

    public sealed class SqlCeCommand : DbCommand
    {
        private readonly SqlCeParameterCollection _parameters = new SqlCeParameterCollection();
        public override string CommandText { get; set; }
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }
        protected override DbConnection DbConnection { get; set; }
        protected override DbParameterCollection DbParameterCollection { get { return _parameters; } }
        protected override DbTransaction DbTransaction { get; set; }
        public new SqlCeParameterCollection Parameters { get { return _parameters; } }
        public override void Cancel() { }
        public override int ExecuteNonQuery() { throw SqlCeConnection.NotAvailable(); }
        public override object ExecuteScalar() { throw SqlCeConnection.NotAvailable(); }
        public override void Prepare() { }
        protected override DbParameter CreateDbParameter() { return new SqlCeParameter(); }
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { throw SqlCeConnection.NotAvailable(); }
    }

    public sealed class SqlCeParameter : DbParameter
    {
        public override DbType DbType { get; set; }
        public override ParameterDirection Direction { get; set; }
        public override bool IsNullable { get; set; }
        public override string ParameterName { get; set; }
        public override int Size { get; set; }
        public override string SourceColumn { get; set; }
        public override bool SourceColumnNullMapping { get; set; }
        public override object Value { get; set; }
        public override void ResetDbType() { DbType = DbType.String; }
    }

    public sealed class SqlCeParameterCollection : DbParameterCollection
    {
        private readonly Collections.Generic.List<DbParameter> _items = new Collections.Generic.List<DbParameter>();
        public override int Count { get { return _items.Count; } }
        public override object SyncRoot { get { return _items; } }
        public new SqlCeParameter this[string parameterName] { get { return (SqlCeParameter)GetParameter(parameterName); } }
        public override int Add(object value) { _items.Add((DbParameter)value); return _items.Count - 1; }
        public override void AddRange(Array values) { foreach (object v in values) Add(v); }
        public override void Clear() { _items.Clear(); }
        public override bool Contains(object value) { return _items.Contains((DbParameter)value); }
        public override bool Contains(string value) { return IndexOf(value) >= 0; }
        public override void CopyTo(Array array, int index) { ((Collections.ICollection)_items).CopyTo(array, index); }
        public override Collections.IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
        public override int IndexOf(object value) { return _items.IndexOf((DbParameter)value); }
        public override int IndexOf(string parameterName) { return _items.FindIndex(p => p.ParameterName == parameterName); }
        public override void Insert(int index, object value) { _items.Insert(index, (DbParameter)value); }
        public override void Remove(object value) { _items.Remove((DbParameter)value); }
        public override void RemoveAt(int index) { _items.RemoveAt(index); }
        public override void RemoveAt(string parameterName) { _items.RemoveAt(IndexOf(parameterName)); }
        protected override DbParameter GetParameter(int index) { return _items[index]; }
        protected override DbParameter GetParameter(string parameterName) { return _items[IndexOf(parameterName)]; }
        protected override void SetParameter(int index, DbParameter value) { _items[index] = value; }
        protected override void SetParameter(string parameterName, DbParameter value) { _items[IndexOf(parameterName)] = value; }
    }

    public sealed class SqlCeDataAdapter : DbDataAdapter
    {
        public SqlCeDataAdapter(SqlCeCommand selectCommand) { SelectCommand = selectCommand; }
    }
}
