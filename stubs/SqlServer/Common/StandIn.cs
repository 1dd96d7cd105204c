// Stand-in for the SQL Server ADO.NET providers (System.Data.OleDb over SQLOLEDB, System.Data.SqlClient):
// the shared part of the classes in OleDb/ and SqlClient/. Every command is rewritten from T-SQL
// (TSqlRewriter.cs) and handed on to PostgreSQL through Npgsql.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Text;
using Npgsql;
using NpgsqlTypes;

namespace SqlServerStandIn
{
    public static class PgConnectionString
    {
        /// <summary>A SQL Server or OLE DB connection string (or an Npgsql one) as an Npgsql connection string.</summary>
        public static string Translate(string cs)
        {
            DbConnectionStringBuilder src = new DbConnectionStringBuilder();
            src.ConnectionString = cs ?? "";
            NpgsqlConnectionStringBuilder pg = new NpgsqlConnectionStringBuilder();
            foreach (string key in src.Keys)
            {
                string v = Convert.ToString(src[key], CultureInfo.InvariantCulture);
                switch (key.ToLowerInvariant())
                {
                    case "data source": case "server": case "address": case "addr": case "network address": case "host":
                        int comma = v.IndexOf(',');
                        if (comma > 0) { pg.Port = int.Parse(v.Substring(comma + 1).Trim(), CultureInfo.InvariantCulture); v = v.Substring(0, comma); }
                        if (v.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase)) v = v.Substring(4);
                        if (v == "." || v.Equals("(local)", StringComparison.OrdinalIgnoreCase) || v.Equals("localhost", StringComparison.OrdinalIgnoreCase)) v = "127.0.0.1";
                        // SqlClient looks up the port of a named instance such as host\name; here
                        // the name after the backslash is dropped and the port stays the one
                        // given, or Npgsql's default.
                        pg.Host = v.Split('\\')[0];
                        break;
                    case "initial catalog": case "database":
                        pg.Database = v; break;
                    case "user id": case "uid": case "user": case "username": case "user name":
                        pg.Username = v; break;
                    case "password": case "pwd":
                        pg.Password = v; break;
                    case "port":
                        pg.Port = int.Parse(v, CultureInfo.InvariantCulture); break;
                    case "connect timeout": case "connection timeout": case "timeout":
                        pg.Timeout = Math.Min(1024, int.Parse(v, CultureInfo.InvariantCulture)); break;
                    case "pooling":
                        pg.Pooling = bool.Parse(v); break;
                    case "max pool size": case "maximum pool size":
                        pg.MaxPoolSize = int.Parse(v, CultureInfo.InvariantCulture); break;
                    default:
                        break;      // Provider, Integrated Security, Persist Security Info, MultipleActiveResultSets ...: nothing to hand on
                }
            }
            return pg.ConnectionString;
        }
    }

    /// <summary>The columns of a database's tables that SQL Server would give 0 or 1900-01-01 for '' (integer, float,
    /// date and datetime types), read from its catalogue once.</summary>
    public sealed class EmptyStrings
    {
        public readonly string Database;
        readonly Dictionary<string, string> values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal EmptyStrings(NpgsqlConnection pg, string database)
        {
            Database = database;
            using (NpgsqlCommand cmd = new NpgsqlCommand("select table_name || '.' || column_name, case when data_type in ('date') or data_type like 'timestamp%' then '1900-01-01' else '0' end "
                + "from information_schema.columns where table_schema = any (current_schemas(false)) and (data_type in ('smallint', 'integer', 'bigint', 'real', 'double precision', 'date') or data_type like 'timestamp%')", pg))
            using (NpgsqlDataReader r = cmd.ExecuteReader())
                while (r.Read()) values[r.GetString(0)] = r.GetString(1);
        }

        /// <summary>The value '' stands for in table.column, or null where it stays ''.</summary>
        public string For(string table, string column)
        {
            string v;
            return values.TryGetValue(table + "." + column, out v) ? v : null;
        }
    }

    public abstract class StandInConnection : DbConnection
    {
        string connectionString = "";
        NpgsqlConnection pg;
        string translated;
        readonly List<NpgsqlConnection> extra = new List<NpgsqlConnection>();
        // the PostgreSQL connections that an open reader holds
        readonly Dictionary<NpgsqlConnection, StandInDataReader> busy = new Dictionary<NpgsqlConnection, StandInDataReader>();

        protected StandInConnection() { }
        protected StandInConnection(string connectionString) { ConnectionString = connectionString; }

        public override string ConnectionString
        {
            get { return connectionString; }
            set { connectionString = value ?? ""; }
        }

        public override string Database { get { return new NpgsqlConnectionStringBuilder(PgConnectionString.Translate(connectionString)).Database; } }
        public override string DataSource { get { return new NpgsqlConnectionStringBuilder(PgConnectionString.Translate(connectionString)).Host; } }
        /// <summary>
        /// SqlConnection.ServerVersion throws InvalidOperationException while the connection is
        /// closed; here a closed connection gives an empty string and an open one gives the
        /// PostgreSQL server's version.
        /// </summary>
        public override string ServerVersion { get { return pg != null ? pg.ServerVersion : ""; } }

        public override ConnectionState State
        {
            get { return pg == null ? ConnectionState.Closed : pg.State == ConnectionState.Closed ? ConnectionState.Closed : ConnectionState.Open; }
        }

        public override void Open()
        {
            if (State == ConnectionState.Open)
                throw new InvalidOperationException("The connection was not closed. The connection's current state is open.");
            translated = PgConnectionString.Translate(connectionString);
            pg = new NpgsqlConnection(translated);
            pg.Open();
            uint oid;
            try { oid = DatabaseOid(pg); }
            catch (Exception e) when (e is NpgsqlException || e is IOException)
            {
                // a pooled connection that the server ended (restarted, or the database dropped and made anew)
                pg.Dispose();
                NpgsqlConnection.ClearPool(new NpgsqlConnection(translated));
                pg = new NpgsqlConnection(translated);
                pg.Open();
                oid = DatabaseOid(pg);
            }
            lock (databases)
            {
                // a database made anew has new type ids (citext, domains): Npgsql must load them again
                uint known;
                if (databases.TryGetValue(translated, out known) && known != oid) pg.ReloadTypes();
                databases[translated] = oid;
                string key = translated + "#" + oid.ToString(CultureInfo.InvariantCulture);
                if (!empties.TryGetValue(key, out Empties)) empties[key] = Empties = new EmptyStrings(pg, key);
            }
        }

        static readonly Dictionary<string, uint> databases = new Dictionary<string, uint>();
        static readonly Dictionary<string, EmptyStrings> empties = new Dictionary<string, EmptyStrings>();
        internal EmptyStrings Empties;

        static uint DatabaseOid(NpgsqlConnection c)
        {
            using (NpgsqlCommand cmd = new NpgsqlCommand("select oid from pg_database where datname = current_database()", c))
                return (uint)cmd.ExecuteScalar();
        }

        public override void Close()
        {
            List<StandInDataReader> readers = new List<StandInDataReader>(busy.Values);
            busy.Clear();
            foreach (StandInDataReader r in readers) r.CloseInner();
            foreach (NpgsqlConnection c in extra) c.Dispose();
            extra.Clear();
            if (pg != null) { pg.Dispose(); pg = null; }
        }

        public override void ChangeDatabase(string databaseName)
        {
            throw new NotSupportedException("ChangeDatabase");
        }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            if (State != ConnectionState.Open) throw new InvalidOperationException("The connection is closed.");
            return WrapTransaction(isolationLevel == IsolationLevel.Unspecified ? pg.BeginTransaction() : pg.BeginTransaction(isolationLevel));
        }

        protected abstract DbTransaction WrapTransaction(NpgsqlTransaction transaction);

        /// <summary>The PostgreSQL connection a command runs on: while a reader is still open on this
        /// connection, another one (as the OLE DB provider does), the same one for the commands that follow.</summary>
        internal NpgsqlConnection ForCommand(bool inTransaction)
        {
            if (State != ConnectionState.Open)
                throw new InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.");
            // SqlClient without MultipleActiveResultSets throws InvalidOperationException for a
            // second command while a reader is open; here SqlClient commands, like OleDb ones,
            // move to a spare connection instead.
            if (inTransaction || !busy.ContainsKey(pg)) return pg;
            foreach (NpgsqlConnection free in extra) if (!busy.ContainsKey(free)) return free;
            NpgsqlConnection c = new NpgsqlConnection(translated);
            c.Open();
            extra.Add(c);
            return c;
        }

        internal void Hold(NpgsqlConnection c, StandInDataReader reader) { busy[c] = reader; }

        internal void Release(StandInDataReader reader)
        {
            foreach (KeyValuePair<NpgsqlConnection, StandInDataReader> b in new List<KeyValuePair<NpgsqlConnection, StandInDataReader>>(busy))
                if (ReferenceEquals(b.Value, reader)) busy.Remove(b.Key);
        }

        /// <summary>As SQL Server's provider pool does, a connection that the code drops, alone or with its reader, is given
        /// back when it is collected (Component's finalizer calls Dispose(false)); an error there would end the process.</summary>
        protected override void Dispose(bool disposing)
        {
            try { Close(); } catch (Exception) when (!disposing) { }
            base.Dispose(disposing);
        }
    }

    public abstract class StandInTransaction : DbTransaction
    {
        internal readonly NpgsqlTransaction Inner;
        readonly StandInConnection connection;

        protected StandInTransaction(StandInConnection connection, NpgsqlTransaction inner)
        {
            this.connection = connection;
            Inner = inner;
        }

        /// <summary>
        /// SqlTransaction.Connection becomes null once the transaction is committed or rolled back;
        /// here it keeps giving the connection.
        /// </summary>
        protected override DbConnection DbConnection { get { return connection; } }
        public override IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }
    }

    /// <summary>The kind of value a parameter was declared with.</summary>
    public enum ValueKind { None, Int, Short, Long, String, Date, Double, Decimal, Binary, Bool, Guid }

    public abstract class StandInParameter : DbParameter
    {
        string name = "";
        object value;
        string sourceColumn = "";
        ValueKind kind;

        public override string ParameterName { get { return name; } set { name = value ?? ""; } }
        public override object Value { get { return value; } set { this.value = value; } }
        /// <summary>
        /// Output, InputOutput and ReturnValue parameters never get a value back here, where
        /// SqlClient fills them in after the command runs; InputOutput ones are only sent as input.
        /// </summary>
        public override ParameterDirection Direction { get; set; } = ParameterDirection.Input;
        public override bool IsNullable { get; set; }
        /// <summary>
        /// Size is kept but never applied: SqlClient sends at most Size characters or bytes of a
        /// longer input value, while this sends the value whole.
        /// </summary>
        public override int Size { get; set; }
        public override string SourceColumn { get { return sourceColumn; } set { sourceColumn = value ?? ""; } }
        public override bool SourceColumnNullMapping { get; set; }
        public override DataRowVersion SourceVersion { get; set; } = DataRowVersion.Current;

        protected ValueKind Kind { get { return kind; } set { kind = value; } }

        public override DbType DbType
        {
            get
            {
                switch (kind)
                {
                    case ValueKind.Int: return DbType.Int32;
                    case ValueKind.Short: return DbType.Int16;
                    case ValueKind.Long: return DbType.Int64;
                    case ValueKind.Date: return DbType.DateTime;
                    case ValueKind.Double: return DbType.Double;
                    case ValueKind.Decimal: return DbType.Decimal;
                    case ValueKind.Binary: return DbType.Binary;
                    case ValueKind.Bool: return DbType.Boolean;
                    case ValueKind.Guid: return DbType.Guid;
                    // With no type declared this reports String whatever Value holds, where
                    // SqlParameter infers the DbType from Value (Int32 for an int, for example).
                    default: return DbType.String;
                }
            }
            set { kind = KindOf(value); }
        }

        public override void ResetDbType() { kind = ValueKind.None; }

        public static ValueKind KindOf(DbType t)
        {
            switch (t)
            {
                case DbType.Int32: case DbType.UInt16: return ValueKind.Int;
                case DbType.Int16: case DbType.Byte: case DbType.SByte: return ValueKind.Short;
                case DbType.Int64: case DbType.UInt32: case DbType.UInt64: return ValueKind.Long;
                case DbType.Date: case DbType.DateTime: case DbType.DateTime2: case DbType.DateTimeOffset: case DbType.Time: return ValueKind.Date;
                case DbType.Double: case DbType.Single: return ValueKind.Double;
                case DbType.Decimal: case DbType.Currency: case DbType.VarNumeric: return ValueKind.Decimal;
                case DbType.Binary: return ValueKind.Binary;
                case DbType.Boolean: return ValueKind.Bool;
                case DbType.Guid: return ValueKind.Guid;
                default: return ValueKind.String;
            }
        }

        /// <summary>The value for PostgreSQL. SQL Server converts a value to whatever its place in the
        /// statement needs; PostgreSQL does so for an untyped literal, so every value but bytes goes as
        /// one (text of "unknown" type), converted first to the type the parameter was declared with.</summary>
        internal NpgsqlParameter ToNpgsql(string pgName, TSqlBatch batch)
        {
            object v = value;
            string empty;
            if (v is string && ((string)v).Trim().Length == 0 && (kind == ValueKind.None || kind == ValueKind.String) && batch.Empties.TryGetValue(pgName, out empty)) v = empty;
            NpgsqlParameter p = new NpgsqlParameter();
            p.ParameterName = pgName;
            if (v == null || v is DBNull)
            {
                p.Value = DBNull.Value;
                p.NpgsqlDbType = kind == ValueKind.Binary ? NpgsqlDbType.Bytea : NpgsqlDbType.Unknown;
                return p;
            }
            if (v is byte[])
            {
                p.Value = v;
                p.NpgsqlDbType = NpgsqlDbType.Bytea;
                return p;
            }
            switch (kind)
            {
                case ValueKind.Int: v = Convert.ToInt32(Trimmed(v), CultureInfo.CurrentCulture); break;
                case ValueKind.Short: v = Convert.ToInt16(Trimmed(v), CultureInfo.CurrentCulture); break;
                case ValueKind.Long: v = Convert.ToInt64(Trimmed(v), CultureInfo.CurrentCulture); break;
                case ValueKind.Double: v = Convert.ToDouble(Trimmed(v), CultureInfo.CurrentCulture); break;
                case ValueKind.Decimal: v = Convert.ToDecimal(Trimmed(v), CultureInfo.CurrentCulture); break;
                case ValueKind.Date: v = Convert.ToDateTime(v, CultureInfo.CurrentCulture); break;
                case ValueKind.Bool: v = v is string ? (object)((string)v != "0" && !((string)v).Equals("false", StringComparison.OrdinalIgnoreCase)) : Convert.ToBoolean(v, CultureInfo.CurrentCulture); break;
                case ValueKind.String: if (!(v is string)) v = Convert.ToString(v, CultureInfo.CurrentCulture); break;
            }
            p.Value = Literal(v);
            p.NpgsqlDbType = NpgsqlDbType.Unknown;
            return p;
        }

        static object Trimmed(object v)
        {
            string s = v as string;
            return s != null ? s.Trim() : v;
        }

        internal static string Literal(object v)
        {
            if (v is string) return (string)v;
            if (v is bool) return (bool)v ? "1" : "0";
            if (v is DateTime) return ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture);
            if (v is DateTimeOffset) return ((DateTimeOffset)v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFFzzz", CultureInfo.InvariantCulture);
            if (v is TimeSpan) return ((TimeSpan)v).ToString("c", CultureInfo.InvariantCulture);
            if (v is double) return ((double)v).ToString("R", CultureInfo.InvariantCulture);
            if (v is float) return ((float)v).ToString("R", CultureInfo.InvariantCulture);
            if (v is Enum) return Convert.ToInt64(v, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
            IFormattable f = v as IFormattable;
            return f != null ? f.ToString(null, CultureInfo.InvariantCulture) : v.ToString();
        }
    }

    public abstract class StandInParameterCollection : DbParameterCollection
    {
        protected readonly List<StandInParameter> Items = new List<StandInParameter>();
        readonly object sync = new object();

        internal List<StandInParameter> List { get { return Items; } }

        public override int Count { get { return Items.Count; } }
        public override object SyncRoot { get { return sync; } }
        public override bool IsFixedSize { get { return false; } }
        public override bool IsReadOnly { get { return false; } }
        public override bool IsSynchronized { get { return false; } }

        public override int Add(object value) { Items.Add((StandInParameter)value); return Items.Count - 1; }
        public override void AddRange(Array values) { foreach (object v in values) Add(v); }
        public override void Clear() { Items.Clear(); }
        public override bool Contains(object value) { return Items.Contains(value as StandInParameter); }
        public override bool Contains(string value) { return IndexOf(value) >= 0; }
        public override void CopyTo(Array array, int index) { ((ICollection)Items).CopyTo(array, index); }
        public override IEnumerator GetEnumerator() { return Items.GetEnumerator(); }
        public override int IndexOf(object value) { return Items.IndexOf(value as StandInParameter); }

        public override int IndexOf(string parameterName)
        {
            string n = Bare(parameterName);
            for (int i = 0; i < Items.Count; i++)
                if (string.Equals(Bare(Items[i].ParameterName), n, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }

        internal static string Bare(string name)
        {
            name = name ?? "";
            return name.StartsWith("@", StringComparison.Ordinal) || name.StartsWith(":", StringComparison.Ordinal) ? name.Substring(1) : name;
        }

        public override void Insert(int index, object value) { Items.Insert(index, (StandInParameter)value); }
        public override void Remove(object value) { Items.Remove(value as StandInParameter); }
        public override void RemoveAt(int index) { Items.RemoveAt(index); }
        public override void RemoveAt(string parameterName) { int i = IndexOf(parameterName); if (i >= 0) Items.RemoveAt(i); }

        protected override DbParameter GetParameter(int index) { return Items[index]; }

        protected override DbParameter GetParameter(string parameterName)
        {
            int i = IndexOf(parameterName);
            if (i < 0) throw new IndexOutOfRangeException("An SqlParameter with ParameterName '" + parameterName + "' is not contained by this collection.");
            return Items[i];
        }

        protected override void SetParameter(int index, DbParameter value) { Items[index] = (StandInParameter)value; }
        protected override void SetParameter(string parameterName, DbParameter value) { Items[IndexOf(parameterName)] = (StandInParameter)value; }
    }

    public abstract class StandInCommand : DbCommand
    {
        string commandText = "";
        StandInConnection connection;
        StandInTransaction transaction;

        protected StandInCommand() { CommandTimeout = 30; CommandType = CommandType.Text; UpdatedRowSource = UpdateRowSource.Both; }

        /// <summary>OleDb binds '?' by position; SqlClient binds @names.</summary>
        protected abstract bool Positional { get; }
        protected abstract StandInParameterCollection ParameterList { get; }
        protected abstract StandInDataReader WrapReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior);

        public override string CommandText { get { return commandText; } set { commandText = value ?? ""; } }
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }

        protected override DbConnection DbConnection
        {
            get { return connection; }
            set { connection = (StandInConnection)value; }
        }

        protected override DbTransaction DbTransaction
        {
            get { return transaction; }
            set { transaction = (StandInTransaction)value; }
        }

        protected override DbParameterCollection DbParameterCollection { get { return ParameterList; } }

        /// <summary>
        /// Cancel does nothing here, where SqlCommand.Cancel asks the server to stop a running
        /// command; Prepare does nothing either.
        /// </summary>
        public override void Cancel() { }
        public override void Prepare() { }

        TSqlBatch Batch()
        {
            string text = commandText;
            if (CommandType == CommandType.StoredProcedure)
            {
                // a stored procedure is a function of the site's schema: select * from name(args in order)
                List<string> args = new List<string>();
                // SqlClient hands a stored procedure its parameters by name; here the input
                // parameters become arguments in the order they were added to the collection, so
                // that order must match the procedure's.
                foreach (StandInParameter p in ParameterList.List)
                    if (p.Direction == ParameterDirection.Input || p.Direction == ParameterDirection.InputOutput)
                        args.Add(Positional ? "?" : "@" + StandInParameterCollection.Bare(p.ParameterName));
                text = "exec " + text + " " + string.Join(", ", args.ToArray());
            }
            else if (CommandType == CommandType.TableDirect)
                text = "select * from " + text;
            return TSqlRewriter.Rewrite(text, Positional, connection != null ? connection.Empties : null);
        }

        NpgsqlCommand Make(NpgsqlConnection pg, string sql, TSqlBatch batch, Dictionary<string, object> variables)
        {
            NpgsqlCommand c = new NpgsqlCommand(sql, pg);
            c.CommandTimeout = CommandTimeout;
            if (transaction != null) c.Transaction = transaction.Inner;
            List<StandInParameter> list = ParameterList.List;
            if (batch.PositionalCount > 0)
            {
                List<StandInParameter> inputs = list.FindAll(p => p.Direction == ParameterDirection.Input || p.Direction == ParameterDirection.InputOutput);
                if (inputs.Count < batch.PositionalCount)
                    throw new InvalidOperationException("No value given for one or more required parameters.");
                for (int i = 0; i < batch.PositionalCount; i++)
                    c.Parameters.Add(inputs[i].ToNpgsql(TSqlRewriter.PositionalPrefix + (i + 1).ToString(CultureInfo.InvariantCulture), batch));
            }
            else
            {
                foreach (StandInParameter p in list)
                    if (p.Direction == ParameterDirection.Input || p.Direction == ParameterDirection.InputOutput)
                    {
                        string n = StandInParameterCollection.Bare(p.ParameterName);
                        if (n.Length > 0 && !c.Parameters.Contains(n) && (variables == null || !variables.ContainsKey(n))) c.Parameters.Add(p.ToNpgsql(n, batch));
                    }
            }
            if (variables != null)
                foreach (KeyValuePair<string, object> v in variables)
                {
                    NpgsqlParameter p = new NpgsqlParameter(v.Key, v.Value ?? DBNull.Value);
                    if (v.Value == null || v.Value is DBNull) p.NpgsqlDbType = NpgsqlDbType.Unknown;
                    c.Parameters.Add(p);
                }
            return c;
        }

        NpgsqlConnection Pg()
        {
            if (connection == null) throw new InvalidOperationException("ExecuteReader: Connection property has not been initialized.");
            return connection.ForCommand(transaction != null);
        }

        /// <summary>A statement PostgreSQL refused goes to the host's error log with the T-SQL it came from.</summary>
        void Report(PostgresException e, TSqlBatch batch)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("SQL stand-in: ").Append(e.SqlState).Append(": ").Append(e.MessageText).Append('\n');
            sb.Append("  T-SQL: ").Append(commandText).Append('\n');
            foreach (TSqlStep step in batch.Steps) sb.Append("  PostgreSQL: ").Append(step.Sql ?? "IF " + step.ExistsSql).Append('\n');
            Console.Error.Write(sb.ToString());
        }

        public override int ExecuteNonQuery()
        {
            TSqlBatch batch = Batch();
            // Failures come out as Npgsql's PostgresException rather than SqlException or
            // OleDbException, so a catch for those provider exceptions does not see them; the
            // statement is also written to standard error first.
            try { return ExecuteNonQuery(batch); }
            catch (PostgresException e) { Report(e, batch); throw; }
        }

        int ExecuteNonQuery(TSqlBatch batch)
        {
            NpgsqlConnection pg = Pg();
            if (batch.IsPlain)
            {
                if (batch.Steps.Count == 0) return -1;
                using (NpgsqlCommand c = Make(pg, batch.JoinedSql(), batch, null)) return c.ExecuteNonQuery();
            }
            int affected = -1;
            Run(pg, batch, batch.Steps, null, new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase), ref affected);
            return affected;
        }

        public override object ExecuteScalar()
        {
            using (DbDataReader r = ExecuteDbDataReader(CommandBehavior.Default))
            {
                do
                {
                    if (r.FieldCount > 0) return r.Read() ? r.GetValue(0) : null;
                } while (r.NextResult());
                return null;
            }
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            TSqlBatch batch = Batch();
            try { return ExecuteReader(batch, behavior); }
            catch (PostgresException e) { Report(e, batch); throw; }
        }

        DbDataReader ExecuteReader(TSqlBatch batch, CommandBehavior behavior)
        {
            NpgsqlConnection pg = Pg();
            DbDataReader inner;
            if (batch.IsPlain)
            {
                NpgsqlCommand c = Make(pg, batch.Steps.Count == 0 ? "select 1 where false" : batch.JoinedSql(), batch, null);
                inner = c.ExecuteReader(behavior & ~(CommandBehavior.CloseConnection | CommandBehavior.SequentialAccess));
            }
            else
            {
                // IF blocks: run step by step here and hand back the result sets
                DataSet results = new DataSet();
                int affected = -1;
                Run(pg, batch, batch.Steps, results, new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase), ref affected);
                DataTable[] tables = new DataTable[results.Tables.Count];
                results.Tables.CopyTo(tables, 0);
                inner = tables.Length > 0 ? (DbDataReader)new DataTableReader(tables) : new DataTableReader(new DataTable());
            }
            StandInDataReader reader = WrapReader(inner, batch, connection, behavior);
            if (batch.IsPlain) connection.Hold(pg, reader);
            return reader;
        }

        void Run(NpgsqlConnection pg, TSqlBatch batch, List<TSqlStep> steps, DataSet results, Dictionary<string, object> variables, ref int affected)
        {
            foreach (TSqlStep s in steps)
            {
                if (s.Assign != null)
                {
                    if (s.Sql == null)
                    {
                        foreach (string n in s.Assign) variables[n] = DBNull.Value;
                        continue;
                    }
                    using (NpgsqlCommand c = Make(pg, s.Sql, batch, variables))
                    using (NpgsqlDataReader r = c.ExecuteReader())
                    {
                        bool row = r.Read();
                        for (int i = 0; i < s.Assign.Count; i++)
                            if (row) variables[s.Assign[i]] = r.GetValue(i);
                            else if (!variables.ContainsKey(s.Assign[i])) variables[s.Assign[i]] = DBNull.Value;
                    }
                    continue;
                }
                if (s.Sql == null)
                {
                    bool exists;
                    using (NpgsqlCommand c = Make(pg, s.ExistsSql, batch, variables))
                    using (NpgsqlDataReader r = c.ExecuteReader()) exists = r.Read();
                    Run(pg, batch, exists != s.Not ? s.Then : s.Else, results, variables, ref affected);
                    continue;
                }
                using (NpgsqlCommand c = Make(pg, s.Sql, batch, variables))
                using (NpgsqlDataReader r = c.ExecuteReader())
                {
                    if (r.FieldCount > 0 && results != null)
                    {
                        StandInDataReader w = WrapReader(r, batch, null, CommandBehavior.Default);
                        DataTable t = new DataTable();
                        for (int i = 0; i < w.FieldCount; i++) t.Columns.Add(w.GetName(i), w.GetFieldType(i));
                        object[] values = new object[w.FieldCount];
                        while (w.Read()) { w.GetValues(values); t.Rows.Add(values); }
                        results.Tables.Add(t);
                    }
                    if (r.RecordsAffected >= 0) affected = (affected < 0 ? 0 : affected) + r.RecordsAffected;
                }
            }
        }
    }

    public abstract class StandInDataReader : DbDataReader
    {
        readonly DbDataReader inner;
        readonly TSqlBatch batch;
        readonly StandInConnection connection;
        readonly CommandBehavior behavior;
        bool closed;

        protected StandInDataReader(DbDataReader inner, TSqlBatch batch, StandInConnection connection, CommandBehavior behavior)
        {
            this.inner = inner;
            this.batch = batch;
            this.connection = connection;
            this.behavior = behavior;
        }

        internal void CloseInner()
        {
            if (closed) return;
            closed = true;
            inner.Dispose();
        }

        public override void Close()
        {
            if (closed) return;
            CloseInner();
            if (connection != null)
            {
                connection.Release(this);
                if ((behavior & CommandBehavior.CloseConnection) != 0) connection.Close();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        public override bool IsClosed { get { return closed; } }
        public override int Depth { get { return 0; } }
        public override int FieldCount { get { return closed ? 0 : inner.FieldCount; } }
        public override bool HasRows { get { return inner.HasRows; } }
        public override int RecordsAffected { get { return inner.RecordsAffected; } }
        public override bool NextResult() { return inner.NextResult(); }
        public override bool Read() { return inner.Read(); }

        /// <summary>PostgreSQL folds unquoted names to lower case: give them back as the SQL text spelled them.</summary>
        public override string GetName(int ordinal)
        {
            string n = inner.GetName(ordinal);
            if (n == "?column?") return "";
            string s;
            return batch != null && batch.Spellings.TryGetValue(n, out s) ? s : n;
        }

        public override int GetOrdinal(string name)
        {
            for (int i = 0; i < FieldCount; i++) if (string.Equals(GetName(i), name, StringComparison.Ordinal)) return i;
            for (int i = 0; i < FieldCount; i++) if (string.Equals(GetName(i), name, StringComparison.OrdinalIgnoreCase)) return i;
            throw new IndexOutOfRangeException(name);
        }

        /// <summary>count(*), sum() and lastval() are bigint in PostgreSQL, int in SQL Server.</summary>
        public override Type GetFieldType(int ordinal)
        {
            Type t = inner.GetFieldType(ordinal);
            return t == typeof(long) ? typeof(int) : t;
        }

        public override object GetValue(int ordinal)
        {
            object v = inner.GetValue(ordinal);
            // SqlDataReader gives a bigint column as Int64; here any long value within the Int32
            // range comes back as an int, whether from count(*) or from a bigint column, and
            // GetFieldType reports int for it.
            if (v is long)
            {
                long l = (long)v;
                if (l >= int.MinValue && l <= int.MaxValue) return (int)l;
            }
            return v;
        }

        public override int GetValues(object[] values)
        {
            int n = Math.Min(values.Length, FieldCount);
            for (int i = 0; i < n; i++) values[i] = GetValue(i);
            return n;
        }

        public override object this[int ordinal] { get { return GetValue(ordinal); } }
        public override object this[string name] { get { return GetValue(GetOrdinal(name)); } }

        public override string GetDataTypeName(int ordinal) { return inner.GetDataTypeName(ordinal); }
        public override bool IsDBNull(int ordinal) { return inner.IsDBNull(ordinal); }
        /// <summary>
        /// SqlDataReader's typed getters do no conversion and throw InvalidCastException for
        /// another column type; these convert through GetValue, so GetInt32 also works on a decimal
        /// or a numeric string, and GetGuid parses text.
        /// </summary>
        public override bool GetBoolean(int ordinal) { return Convert.ToBoolean(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override byte GetByte(int ordinal) { return Convert.ToByte(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override char GetChar(int ordinal) { return Convert.ToChar(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override DateTime GetDateTime(int ordinal) { return (DateTime)GetValue(ordinal); }
        public override decimal GetDecimal(int ordinal) { return Convert.ToDecimal(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override double GetDouble(int ordinal) { return Convert.ToDouble(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override float GetFloat(int ordinal) { return Convert.ToSingle(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override Guid GetGuid(int ordinal) { object v = GetValue(ordinal); return v is Guid ? (Guid)v : new Guid(Convert.ToString(v, CultureInfo.InvariantCulture)); }
        public override short GetInt16(int ordinal) { return Convert.ToInt16(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override int GetInt32(int ordinal) { return Convert.ToInt32(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override long GetInt64(int ordinal) { return Convert.ToInt64(GetValue(ordinal), CultureInfo.InvariantCulture); }
        public override string GetString(int ordinal) { return (string)GetValue(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this, (behavior & CommandBehavior.CloseConnection) != 0); }

        public override DataTable GetSchemaTable()
        {
            DataTable t = inner.GetSchemaTable();
            if (t != null && t.Columns.Contains("ColumnName"))
                foreach (DataRow row in t.Rows)
                {
                    string n = Convert.ToString(row["ColumnName"], CultureInfo.InvariantCulture), s;
                    if (batch != null && batch.Spellings.TryGetValue(n, out s)) row["ColumnName"] = s;
                    if (t.Columns.Contains("DataType") && row["DataType"] as Type == typeof(long)) row["DataType"] = typeof(int);
                }
            return t;
        }
    }
}
