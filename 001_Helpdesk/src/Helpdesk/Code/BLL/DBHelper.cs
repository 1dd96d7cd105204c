/*
 * Single shared instance that runs SQL text with parameters. Each call opens a new connection from
 * Helper.GetCon and closes it before returning. The exception is ExeDataReader, which hands the
 * connection to the returned reader.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 数据库访问: 每次调用打开自己的连接 (连接串 helpdesk_enterpriseConnectionString)
    /// </summary>
    public class DBHelper
    {
        private static readonly DBHelper instance = new DBHelper();

        public static DBHelper Instance
        {
            get { return instance; }
        }

        /// <summary>
        /// Null entries in the array are skipped. A null Value becomes DBNull.Value, because
        /// ADO.NET treats a parameter whose Value is null as not supplied.
        /// </summary>
        private SqlCommand CreateCommand(SqlConnection con, string sql, SqlParameter[] p)
        {
            SqlCommand cmd = new SqlCommand(sql, con);
            if (p != null)
            {
                foreach (SqlParameter item in p)
                {
                    if (item != null)
                    {
                        if (item.Value == null) item.Value = DBNull.Value;
                        cmd.Parameters.Add(item);
                    }
                }
            }
            return cmd;
        }

        public DataSet ExeDataSet(string sql, params SqlParameter[] p)
        {
            using (SqlConnection con = new SqlConnection(Helper.GetCon()))
            {
                SqlCommand cmd = CreateCommand(con, sql, p);
                SqlDataAdapter da = new SqlDataAdapter(cmd);
                DataSet ds = new DataSet();
                // Fill opens and closes the connection itself, which is why this method has no
                // Open call.
                da.Fill(ds);
                // A SqlParameter can belong to only one command's collection. Clearing detaches
                // the parameters so the same objects can be passed to another call.
                cmd.Parameters.Clear();
                return ds;
            }
        }

        public int ExeNonquery(string sql, params SqlParameter[] p)
        {
            using (SqlConnection con = new SqlConnection(Helper.GetCon()))
            {
                con.Open();
                SqlCommand cmd = CreateCommand(con, sql, p);
                int i = cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
                return i;
            }
        }

        public object ExeScalar(string sql, params SqlParameter[] p)
        {
            using (SqlConnection con = new SqlConnection(Helper.GetCon()))
            {
                con.Open();
                SqlCommand cmd = CreateCommand(con, sql, p);
                object o = cmd.ExecuteScalar();
                cmd.Parameters.Clear();
                return o;
            }
        }

        /// <summary>
        /// 读取器关闭时连接随之关闭
        /// </summary>
        public SqlDataReader ExeDataReader(string sql, params SqlParameter[] p)
        {
            // If opening the connection or starting the reader fails, the connection is closed and
            // the exception rethrown. After success, the caller must close the reader to release
            // the connection.
            SqlConnection con = new SqlConnection(Helper.GetCon());
            try
            {
                con.Open();
                SqlCommand cmd = CreateCommand(con, sql, p);
                return cmd.ExecuteReader(CommandBehavior.CloseConnection);
            }
            catch
            {
                con.Close();
                throw;
            }
        }
    }
}
