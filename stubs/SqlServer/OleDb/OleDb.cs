// Stand-in for System.Data.OleDb over SQL Server's OLE DB provider (SQLOLEDB): the classes the classic
// web site calls, handing on to PostgreSQL through the shared stand-in in ../Common (T-SQL rewritten,
// '?' parameters bound by position). Compiled into the site's assembly, these types take the place
// of the framework's (warning CS0436).
using System.Data;
using System.Data.Common;
using Npgsql;
using SqlServerStandIn;

namespace System.Data.OleDb
{
    public sealed class OleDbConnection : StandInConnection
    {
        public OleDbConnection() { }
        public OleDbConnection(string connectionString) : base(connectionString) { }

        public new OleDbCommand CreateCommand() { return new OleDbCommand(null, this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }
        public new OleDbTransaction BeginTransaction() { return (OleDbTransaction)base.BeginTransaction(); }
        public new OleDbTransaction BeginTransaction(IsolationLevel isolationLevel) { return (OleDbTransaction)base.BeginTransaction(isolationLevel); }
        protected override DbTransaction WrapTransaction(NpgsqlTransaction transaction) { return new OleDbTransaction(this, transaction); }
    }

    public sealed class OleDbTransaction : StandInTransaction
    {
        internal OleDbTransaction(OleDbConnection connection, NpgsqlTransaction inner) : base(connection, inner) { }
        public new OleDbConnection Connection { get { return (OleDbConnection)DbConnection; } }
    }

    public sealed class OleDbCommand : StandInCommand
    {
        readonly OleDbParameterCollection parameters = new OleDbParameterCollection();

        public OleDbCommand() { }
        public OleDbCommand(string cmdText) { CommandText = cmdText; }
        public OleDbCommand(string cmdText, OleDbConnection connection) { CommandText = cmdText; Connection = connection; }
        public OleDbCommand(string cmdText, OleDbConnection connection, OleDbTransaction transaction) : this(cmdText, connection) { Transaction = transaction; }

        protected override bool Positional { get { return true; } }
        protected override StandInParameterCollection ParameterList { get { return parameters; } }
        protected override StandInDataReader WrapReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior)
        {
            return new OleDbDataReader(inner, batch, connection, behavior);
        }

        public new OleDbConnection Connection { get { return (OleDbConnection)DbConnection; } set { DbConnection = value; } }
        public new OleDbTransaction Transaction { get { return (OleDbTransaction)DbTransaction; } set { DbTransaction = value; } }
        public new OleDbParameterCollection Parameters { get { return parameters; } }
        public new OleDbParameter CreateParameter() { return new OleDbParameter(); }
        protected override DbParameter CreateDbParameter() { return CreateParameter(); }
        public new OleDbDataReader ExecuteReader() { return (OleDbDataReader)ExecuteDbDataReader(CommandBehavior.Default); }
        public new OleDbDataReader ExecuteReader(CommandBehavior behavior) { return (OleDbDataReader)ExecuteDbDataReader(behavior); }
    }

    public sealed class OleDbParameter : StandInParameter
    {
        OleDbType oleDbType = OleDbType.VarWChar;

        public OleDbParameter() { }
        public OleDbParameter(string name, object value) { ParameterName = name; Value = value; }
        public OleDbParameter(string name, OleDbType dataType) { ParameterName = name; OleDbType = dataType; }
        public OleDbParameter(string name, OleDbType dataType, int size) : this(name, dataType) { Size = size; }
        public OleDbParameter(string name, OleDbType dataType, int size, string srcColumn) : this(name, dataType, size) { SourceColumn = srcColumn; }

        public OleDbType OleDbType
        {
            get { return oleDbType; }
            set { oleDbType = value; Kind = KindOf(value); }
        }

        /// <summary>
        /// Chooses the kind the value is sent to PostgreSQL as from the declared OleDbType, where
        /// the OLE DB provider sends the type itself. Unsigned types are widened a step
        /// (UnsignedTinyInt to Short, UnsignedSmallInt to Int, UnsignedInt to Long), since
        /// PostgreSQL has no unsigned integers. Every type not listed, such as Variant or WChar,
        /// falls to String.
        /// </summary>
        static ValueKind KindOf(OleDbType t)
        {
            switch (t)
            {
                case OleDbType.Integer: case OleDbType.UnsignedSmallInt: return ValueKind.Int;
                case OleDbType.SmallInt: case OleDbType.TinyInt: case OleDbType.UnsignedTinyInt: return ValueKind.Short;
                case OleDbType.BigInt: case OleDbType.UnsignedInt: case OleDbType.UnsignedBigInt: return ValueKind.Long;
                case OleDbType.Date: case OleDbType.DBDate: case OleDbType.DBTimeStamp: case OleDbType.DBTime: case OleDbType.Filetime: return ValueKind.Date;
                case OleDbType.Double: case OleDbType.Single: return ValueKind.Double;
                case OleDbType.Decimal: case OleDbType.Numeric: case OleDbType.Currency: case OleDbType.VarNumeric: return ValueKind.Decimal;
                case OleDbType.Binary: case OleDbType.VarBinary: case OleDbType.LongVarBinary: return ValueKind.Binary;
                case OleDbType.Boolean: return ValueKind.Bool;
                case OleDbType.Guid: return ValueKind.Guid;
                default: return ValueKind.String;
            }
        }
    }

    public sealed class OleDbParameterCollection : StandInParameterCollection
    {
        internal OleDbParameterCollection() { }

        public OleDbParameter Add(OleDbParameter value) { base.Add(value); return value; }
        public OleDbParameter Add(string parameterName, object value) { return Add(new OleDbParameter(parameterName, value)); }
        public OleDbParameter Add(string parameterName, OleDbType oleDbType) { return Add(new OleDbParameter(parameterName, oleDbType)); }
        public OleDbParameter Add(string parameterName, OleDbType oleDbType, int size) { return Add(new OleDbParameter(parameterName, oleDbType, size)); }
        public OleDbParameter Add(string parameterName, OleDbType oleDbType, int size, string sourceColumn) { return Add(new OleDbParameter(parameterName, oleDbType, size, sourceColumn)); }
        public OleDbParameter AddWithValue(string parameterName, object value) { return Add(new OleDbParameter(parameterName, value)); }
        public void AddRange(OleDbParameter[] values) { base.AddRange(values); }

        public new OleDbParameter this[int index] { get { return (OleDbParameter)GetParameter(index); } set { SetParameter(index, value); } }
        public new OleDbParameter this[string parameterName] { get { return (OleDbParameter)GetParameter(parameterName); } set { SetParameter(parameterName, value); } }
    }

    public sealed class OleDbDataReader : StandInDataReader
    {
        internal OleDbDataReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior)
            : base(inner, batch, connection, behavior) { }
    }

    public sealed class OleDbDataAdapter : DbDataAdapter
    {
        public OleDbDataAdapter() { }
        public OleDbDataAdapter(OleDbCommand selectCommand) { SelectCommand = selectCommand; }
        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection) { SelectCommand = new OleDbCommand(selectCommandText, selectConnection); }
        public OleDbDataAdapter(string selectCommandText, string selectConnectionString) { SelectCommand = new OleDbCommand(selectCommandText, new OleDbConnection(selectConnectionString)); }

        public new OleDbCommand SelectCommand { get { return (OleDbCommand)base.SelectCommand; } set { base.SelectCommand = value; } }
        public new OleDbCommand InsertCommand { get { return (OleDbCommand)base.InsertCommand; } set { base.InsertCommand = value; } }
        public new OleDbCommand UpdateCommand { get { return (OleDbCommand)base.UpdateCommand; } set { base.UpdateCommand = value; } }
        public new OleDbCommand DeleteCommand { get { return (OleDbCommand)base.DeleteCommand; } set { base.DeleteCommand = value; } }
    }
}
