// Stand-in for System.Data.SqlClient: the classes the web sites call, handing on to PostgreSQL
// through the shared stand-in in ../Common (T-SQL rewritten, @name parameters). Compiled into a
// site's assembly, these types take the place of the framework's (warning CS0436).
using System.Data;
using System.Data.Common;
using Npgsql;
using SqlServerStandIn;

namespace System.Data.SqlClient
{
    public sealed class SqlConnection : StandInConnection
    {
        public SqlConnection() { }
        public SqlConnection(string connectionString) : base(connectionString) { }

        public new SqlCommand CreateCommand() { return new SqlCommand(null, this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }
        public new SqlTransaction BeginTransaction() { return (SqlTransaction)base.BeginTransaction(); }
        public new SqlTransaction BeginTransaction(IsolationLevel iso) { return (SqlTransaction)base.BeginTransaction(iso); }
        protected override DbTransaction WrapTransaction(NpgsqlTransaction transaction) { return new SqlTransaction(this, transaction); }
    }

    public sealed class SqlTransaction : StandInTransaction
    {
        internal SqlTransaction(SqlConnection connection, NpgsqlTransaction inner) : base(connection, inner) { }
        public new SqlConnection Connection { get { return (SqlConnection)DbConnection; } }
    }

    public sealed class SqlCommand : StandInCommand
    {
        readonly SqlParameterCollection parameters = new SqlParameterCollection();

        public SqlCommand() { }
        public SqlCommand(string cmdText) { CommandText = cmdText; }
        public SqlCommand(string cmdText, SqlConnection connection) { CommandText = cmdText; Connection = connection; }
        public SqlCommand(string cmdText, SqlConnection connection, SqlTransaction transaction) : this(cmdText, connection) { Transaction = transaction; }

        protected override bool Positional { get { return false; } }
        protected override StandInParameterCollection ParameterList { get { return parameters; } }
        protected override StandInDataReader WrapReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior)
        {
            return new SqlDataReader(inner, batch, connection, behavior);
        }

        public new SqlConnection Connection { get { return (SqlConnection)DbConnection; } set { DbConnection = value; } }
        public new SqlTransaction Transaction { get { return (SqlTransaction)DbTransaction; } set { DbTransaction = value; } }
        public new SqlParameterCollection Parameters { get { return parameters; } }
        public new SqlParameter CreateParameter() { return new SqlParameter(); }
        protected override DbParameter CreateDbParameter() { return CreateParameter(); }
        public new SqlDataReader ExecuteReader() { return (SqlDataReader)ExecuteDbDataReader(CommandBehavior.Default); }
        public new SqlDataReader ExecuteReader(CommandBehavior behavior) { return (SqlDataReader)ExecuteDbDataReader(behavior); }
    }

    public sealed class SqlParameter : StandInParameter
    {
        SqlDbType sqlDbType = SqlDbType.NVarChar;

        public SqlParameter() { }
        public SqlParameter(string parameterName, object value) { ParameterName = parameterName; Value = value; }
        public SqlParameter(string parameterName, SqlDbType dbType) { ParameterName = parameterName; SqlDbType = dbType; }
        public SqlParameter(string parameterName, SqlDbType dbType, int size) : this(parameterName, dbType) { Size = size; }
        public SqlParameter(string parameterName, SqlDbType dbType, int size, string sourceColumn) : this(parameterName, dbType, size) { SourceColumn = sourceColumn; }

        public SqlDbType SqlDbType
        {
            get { return sqlDbType; }
            set { sqlDbType = value; Kind = KindOf(value); }
        }

        /// <summary>
        /// Chooses the kind the value is sent to PostgreSQL as from the declared SqlDbType. Every
        /// type not listed, such as Xml, Variant or Structured, falls to String, where SqlClient
        /// would send them as their own server types.
        /// </summary>
        static ValueKind KindOf(SqlDbType t)
        {
            switch (t)
            {
                case SqlDbType.Int: return ValueKind.Int;
                case SqlDbType.SmallInt: case SqlDbType.TinyInt: return ValueKind.Short;
                case SqlDbType.BigInt: return ValueKind.Long;
                case SqlDbType.Date: case SqlDbType.DateTime: case SqlDbType.DateTime2: case SqlDbType.SmallDateTime: case SqlDbType.DateTimeOffset: case SqlDbType.Time: return ValueKind.Date;
                case SqlDbType.Float: case SqlDbType.Real: return ValueKind.Double;
                case SqlDbType.Decimal: case SqlDbType.Money: case SqlDbType.SmallMoney: return ValueKind.Decimal;
                case SqlDbType.Binary: case SqlDbType.VarBinary: case SqlDbType.Image: case SqlDbType.Timestamp: return ValueKind.Binary;
                case SqlDbType.Bit: return ValueKind.Bool;
                case SqlDbType.UniqueIdentifier: return ValueKind.Guid;
                default: return ValueKind.String;
            }
        }
    }

    public sealed class SqlParameterCollection : StandInParameterCollection
    {
        internal SqlParameterCollection() { }

        public SqlParameter Add(SqlParameter value) { base.Add(value); return value; }
        public SqlParameter Add(string parameterName, SqlDbType sqlDbType) { return Add(new SqlParameter(parameterName, sqlDbType)); }
        public SqlParameter Add(string parameterName, SqlDbType sqlDbType, int size) { return Add(new SqlParameter(parameterName, sqlDbType, size)); }
        public SqlParameter Add(string parameterName, SqlDbType sqlDbType, int size, string sourceColumn) { return Add(new SqlParameter(parameterName, sqlDbType, size, sourceColumn)); }
        public SqlParameter AddWithValue(string parameterName, object value) { return Add(new SqlParameter(parameterName, value)); }
        public void AddRange(SqlParameter[] values) { base.AddRange(values); }

        public new SqlParameter this[int index] { get { return (SqlParameter)GetParameter(index); } set { SetParameter(index, value); } }
        public new SqlParameter this[string parameterName] { get { return (SqlParameter)GetParameter(parameterName); } set { SetParameter(parameterName, value); } }
    }

    public sealed class SqlDataReader : StandInDataReader
    {
        internal SqlDataReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior)
            : base(inner, batch, connection, behavior) { }
    }

    public sealed class SqlDataAdapter : DbDataAdapter
    {
        public SqlDataAdapter() { }
        public SqlDataAdapter(SqlCommand selectCommand) { SelectCommand = selectCommand; }
        public SqlDataAdapter(string selectCommandText, SqlConnection selectConnection) { SelectCommand = new SqlCommand(selectCommandText, selectConnection); }
        public SqlDataAdapter(string selectCommandText, string selectConnectionString) { SelectCommand = new SqlCommand(selectCommandText, new SqlConnection(selectConnectionString)); }

        public new SqlCommand SelectCommand { get { return (SqlCommand)base.SelectCommand; } set { base.SelectCommand = value; } }
        public new SqlCommand InsertCommand { get { return (SqlCommand)base.InsertCommand; } set { base.InsertCommand = value; } }
        public new SqlCommand UpdateCommand { get { return (SqlCommand)base.UpdateCommand; } set { base.UpdateCommand = value; } }
        public new SqlCommand DeleteCommand { get { return (SqlCommand)base.DeleteCommand; } set { base.DeleteCommand = value; } }
    }
}
