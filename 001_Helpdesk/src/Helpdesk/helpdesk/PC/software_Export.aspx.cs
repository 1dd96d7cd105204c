/*
 * Exports software records to an .xlsx file, optionally filtered by selected departments, and
 * redirects the browser to it. Page_Load fills the department checklist once from v_ou.
 * Button1_Click builds the query, adds MyDeptWhere for users without support rights, writes the
 * file under ~/temp, and redirects.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Data;
using System.Web.UI.WebControls;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using NPOI;

namespace helpdesk.helpdesk.PC
{
    public class Software_Export : System.Web.UI.Page
    {
        protected CheckBoxList cbl_dept;
        protected Button Button1;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                DataSet ds; ds = DBHelper.Instance.ExeDataSet(" select fullpath from v_ou order by fullpath ");
                cbl_dept.DataSource = ds;
                cbl_dept.DataTextField = "fullpath";
                cbl_dept.DataValueField = "fullpath";
                cbl_dept.DataBind();
            }
        }

        protected void Button1_Click(object sender, EventArgs e)
        {

            string sql = " select * from helpdesk_asset_software ";
            string sql_where = " where 1=1";

            string subsql = "";
            // Nothing ticked (-1) or the first item ticked (0) skips the department filter,
            // because SelectedIndex reports the lowest selected index.
            if (cbl_dept.SelectedIndex == -1 || cbl_dept.SelectedIndex == 0) { }
            else
            {
                // The '-1' entries at both ends absorb the commas. Ticking A gives "dept in ('-1',
                // 'A', '-1')".
                subsql = " and dept in ('-1',";
                foreach (ListItem item in cbl_dept.Items)
                {
                    if (item.Selected)
                    {
                        subsql = subsql + " '" + item.Value.Replace("'", "''") + "', ";
                    }
                }
                subsql = subsql + "'-1')";
            }

            sql_where = sql_where + subsql;
            // Users without support rights are restricted further by the fragment from
            // MyDeptWhere.
            if (!R.IsSupport)
                sql_where += AssetHelper.MyDeptWhere("helpdesk_asset_software");


            sql = sql + sql_where;
            sql += " order by id asc    ";





            // The folder is created on demand before the export writes into it.
            if (!Directory.Exists(Server.MapPath("~/temp"))) { Directory.CreateDirectory(Server.MapPath("~/temp/")); }
            DataSet ds = DBHelper.Instance.ExeDataSet(sql, new System.Data.SqlClient.SqlParameter("@uid", UserHelper.GetUserId));
            // The MMddHHmmss suffix separates exports made in different seconds.
            string filename = "配件软件" + DateTime.Now.ToString("MMddHHmmss") + ".xlsx";
            ExcelHelper.TableToExcel(ds.Tables[0], "../../temp/" + filename);
            Response.Redirect("../../temp/" + filename);

        }
    }
}
