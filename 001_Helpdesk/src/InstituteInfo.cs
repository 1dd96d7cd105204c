/*
 * Reads one instrument row from ins_List by integer ID and skips rows whose INS_ISDELETE is not
 * 'N'. It returns the result as a DataSet, or null when anything fails.
 */
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

/// <summary>
/// 仪器信息
/// </summary>
public class InstituteInfo
{
    public InstituteInfo()
    {
    }
    /// <summary>
    /// 根据仪器唯一标识获取仪器
    /// </summary>
    /// <param name="instId"></param>
    /// <returns></returns>
    public static DataSet GetInstituteByInstId(string instId)
    {
        SqlConnection conn = new SqlConnection(Settings.ConnString);
        try
        {
            conn.Open();
            string strExe = "select * from ins_List where ID=@ID and INS_ISDELETE='N'";
            SqlCommand cmd = new SqlCommand(strExe, conn);
            SqlParameter prams = default(SqlParameter);
            // instId is a string bound to an Int parameter. SqlClient converts it when the command
            // runs, so a non-numeric ID raises an error that the catch turns into null.
            prams = cmd.Parameters.Add("@ID", SqlDbType.Int);
            prams.Direction = ParameterDirection.Input;
            prams.Value = instId;

            SqlDataAdapter dap = new SqlDataAdapter();
            DataSet ds = new DataSet();
            dap.SelectCommand = cmd;
            // The connection is already open here, so Fill leaves it open and the finally block
            // closes it.
            dap.Fill(ds);
            return ds;
        }
        catch
        {
            // Any exception, including a failed Open or a failed conversion, yields null. Callers
            // must check for null as well as for an empty table.
            return null;
        }
        finally
        {
            if (conn.State == System.Data.ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }
}
