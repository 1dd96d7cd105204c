/*
 * Imports software records from an uploaded Excel sheet into helpdesk_asset_software.
 * Button1_Click saves the upload under ../temp and reads it into a DataTable. It then uses
 * GetColByText and the XML field map to pair each sheet header with a table column. ImportData
 * inserts one row per sheet row inside a single transaction, optionally truncating the table
 * first. Sheet columns that match no map entry are left out of every insert.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using Helpdesk.BLL;


namespace helpdesk.helpdesk
{
    public partial class Asset_Software_Import : System.Web.UI.Page
    {
        

        /// <summary>
        /// Mapping config read by Helper.ReadConfigXml; GetColByText expects each row to have a
        /// value column holding header text and a name column holding the target table column.
        /// </summary>
        public string xmlused = "~/app_data/software_field_all.xml";
      
        protected void Page_Load(object sender, EventArgs e)
        {

        }

        

        protected void Button1_Click(object sender, EventArgs e)
        {
            DataTable dtall = Helper.ReadConfigXml(xmlused);

            //1           上传文件到temp                
            string fullname = "";
            if (this.f.HasFile == true)
            {
                string ext = (System.IO.Path.GetExtension(f.PostedFile.FileName) ?? "").ToLowerInvariant();
                if (ext != ".xls" && ext != ".xlsx")
                {
                    Helper.Result(this, "只能导入Excel文件(.xls/.xlsx)");
                    return;
                }
                // Names the temp copy by upload time to the second and keeps the checked
                // extension, so ExcelToTable receives a .xls or .xlsx path.
                var f1 = DateTime.Now.ToString("yyyyMMddHHmmss");
                fullname = "../temp/" + f1 + ext;
                this.f.SaveAs(Server.MapPath(fullname));
            }
            //2      读取temp文件
            DataTable dtsource = ExcelHelper.ExcelToTable(fullname);
            DataColumnCollection dtcolsourcle = dtsource.Columns;

            List<string> colsnames = new List<string>();
            List<string> colsexcelnames = new List<string>();
            Dictionary<string, string> dic = new Dictionary<string, string>();

            string valuetmp = "";
            // Builds dic from sheet header to table column; for example, headers Name and Version
            // mapped to name and version give {Name: name, Version: version}.
            foreach (DataColumn dc in dtcolsourcle)
            {

                valuetmp = GetColByText(dtall, dc.ColumnName);
                if (valuetmp != "")
                {
                    dic.Add(dc.ColumnName, valuetmp);
                }
            }



            ImportData(dtsource, dic);

            Helper.Result(this, "导入成功");

        }



        /// <summary>
        /// 批量插入
        /// </summary>
        /// <param name="dtSource"></param>
        public void ImportData(DataTable dtSource, Dictionary<string, string> dic)
        {
            string time1 = DateTime.Now.ToString();


            SqlConnection conn = new SqlConnection(Helper.GetCon());
            SqlCommand cmd = new SqlCommand();
            cmd.Connection = conn;



            conn.Open();
            // The optional truncate and all inserts share one transaction; if any statement
            // throws, Commit is skipped and closing the connection in finally rolls everything
            // back, including the truncate.
            SqlTransaction tran = conn.BeginTransaction();
            cmd.Transaction = tran;
            try
            {
            // Truncates only when a file was posted and cb_del is ticked.
            if (this.f.HasFile == true && cb_del.Checked == true)
            {
                cmd.CommandText = " truncate table  helpdesk_asset_software  ";
                cmd.ExecuteNonQuery();
            }
            string uid = UserHelper.GetUserId.ToString();
            string uname = UserHelper.GetUserName;
            string strsql = "";
            foreach (DataRow dr in dtSource.Rows)
            {

                strsql = "";
                strsql = "   insert into helpdesk_asset_software (opdate, ";
                // Both loops walk the same unmodified dic, so column names and @p parameters line
                // up in order; with the example map the text becomes insert into
                // helpdesk_asset_software (opdate, name,version, opuid,opname ) values (getdate()
                // ,@p0,@p1, @opuid,@opname).
                foreach (KeyValuePair<string, string> kvp in dic)
                {
                    strsql = strsql + kvp.Value + ",";

                }
                strsql = strsql + " opuid,opname ) values (getdate() ,";

                // cmd is reused for every row, so the previous row's parameters are cleared first.
                cmd.Parameters.Clear();
                int pindex = 0;
                foreach (KeyValuePair<string, string> kvp in dic)
                {
                    strsql = strsql + "@p" + pindex + ",";
                    // A DBNull cell becomes an empty string through ToString.
                    cmd.Parameters.AddWithValue("@p" + pindex, dr[kvp.Key]?.ToString() ?? "");
                    pindex++;
                }
                strsql = strsql + " @opuid,@opname)    ";
                cmd.Parameters.AddWithValue("@opuid", uid);
                cmd.Parameters.AddWithValue("@opname", uname ?? "");

                

                cmd.CommandText = strsql;
                cmd.ExecuteNonQuery();


            }

            tran.Commit();
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Returns the table column for a sheet header by comparing it with the map's value column,
        /// case-insensitively and trimmed; the first match wins and an empty string means no
        /// mapping. A header of ID in any case is skipped, so it is never written.
        /// </summary>
        public string GetColByText(DataTable all, string Value)
        {
            if (Value.ToUpper() == "ID") return "";

            foreach (DataRow dr in all.Rows)
            {
                if (dr["value"].ToString().ToLower().Trim() == Value.ToLower().Trim())
                {
                    return dr["name"].ToString();
                }
            }

            return "";
        }


    }
}
