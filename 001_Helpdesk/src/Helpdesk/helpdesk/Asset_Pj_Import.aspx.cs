/*
 * Imports spreadsheet rows into helpdesk_asset_pj. Button1_Click saves the upload under ../temp
 * with a timestamp name and reads it into a DataTable through ExcelHelper. It then maps each
 * spreadsheet header to a database column with GetColByText, using the config rows loaded from
 * xmlused. ImportData writes every row inside one transaction, optionally truncating the table
 * first: rows with a new assettag are inserted and existing ones are updated. The parent device id
 * is found in a snapshot of helpdesk_asset that is read once before the loop.
 */
using Helpdesk.BLL;
using System;
using System.Collections.Generic;

namespace helpdesk.helpdesk
{
    public class Asset_Pj_Import : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.FileUpload FileUpload1;
        protected System.Web.UI.WebControls.CheckBox cb_del;
        protected System.Web.UI.WebControls.Button Button1;
        protected System.Web.UI.WebControls.Label lbl_result;

        /// <summary>
        /// Config file read by Helper.ReadConfigXml; GetColByText compares its value column with a
        /// header and returns the name column as the database column.
        /// </summary>
        public string xmlused = "~/app_data/pj_field_all.xml";
        protected void Page_Load(object sender, EventArgs e)
        {


        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            System.Data.DataTable xlssrc = Helper.ReadConfigXml(xmlused);
            string filename = "";
            if (FileUpload1.HasFile)
            {
                // Any extension other than .xlsx is saved as .xls; for example "Parts.XLSX"
                // lower-cases to ".xlsx" and keeps it, while ".csv" becomes ".xls".
                string ext = System.IO.Path.GetExtension(FileUpload1.PostedFile.FileName).ToLowerInvariant();
                if (ext != ".xlsx")
                {
                    ext = ".xls";
                }
                // Name is a 14-digit yyyyMMddHHmmss stamp plus the extension, relative to the page
                // and mapped to a physical path by Server.MapPath.
                filename = "../temp/" + DateTime.Now.ToString("yyyyMMddHHmmss") + ext;
                FileUpload1.SaveAs(Server.MapPath(filename));
            }
            System.Data.DataTable exceltbl = ExcelHelper.ExcelToTable(filename);

            System.Data.DataColumnCollection columns = exceltbl.Columns;
            List<string> existcols = new List<string>();
            List<string> exceltext = new List<string>();
            Dictionary<string, string> dicCol = new Dictionary<string, string>();
            string sqlcol = "";
            // Only headers that GetColByText maps to a non-empty column enter dicCol.
            // DataColumnCollection already forces unique column names, so dicCol.Add cannot meet a
            // duplicate key.
            foreach (System.Data.DataColumn col in columns)
            {
                sqlcol = GetColByText(xlssrc, col.ColumnName);
                if (sqlcol != "")
                {
                    dicCol.Add(col.ColumnName, sqlcol);
                }
            }
            ImportData(exceltbl, dicCol);
            // Reached only if ImportData returned without throwing.
            Helper.Result(this, "导入成功");
        }
        public void ImportData(System.Data.DataTable dtSource, Dictionary<string, string> dic)
        {
            // Asset id/code pairs loaded once, outside the transaction, so each row's parent code
            // is resolved in memory instead of by a query per row.
            System.Data.DataSet adstemp = DBHelper.Instance.ExeDataSet(" select id ,code from helpdesk_asset ");
            // One timestamp string shared by every row of this import.
            string opdate = DateTime.Now.ToString();
            System.Data.SqlClient.SqlConnection con = new System.Data.SqlClient.SqlConnection(Helper.GetCon());
            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            cmd.Connection = con;
            con.Open();
            System.Data.SqlClient.SqlTransaction tran = con.BeginTransaction();
            cmd.Transaction = tran;
            string sql = "";
            string _tag = "";
            string zijiao = "";
            try
            {
                if (cb_del.Checked)
                {
                    cmd.CommandText = " truncate table  helpdesk_asset_pj ";
                    cmd.ExecuteNonQuery();
                }
                foreach (System.Data.DataRow dr in dtSource.Rows)
                {
                    string pcid = "";
                    sql = "";
                    // Both headers are read directly, so the DataRow indexer throws, rolling back
                    // the import, when either column is absent from the spreadsheet.
                    _tag = dr["配件资产编号"].ToString();
                    zijiao = dr["归属主设备编号"].ToString();
                    if (zijiao != "")
                    {
                        // The first asset whose code equals the parent code supplies pcid; a blank
                        // or unknown code leaves pcid as an empty string.
                        System.Data.DataRow[] pcfind = adstemp.Tables[0].Select("code='" + zijiao + "'");
                        if (pcfind.Length > 0)
                        {
                            pcid = pcfind[0]["id"].ToString();
                        }
                    }
                    // The same command object serves every row, so the previous row's parameters
                    // must be cleared first.
                    cmd.Parameters.Clear();
                    cmd.Parameters.AddWithValue("@assettag", _tag);
                    cmd.Parameters.AddWithValue("@pcid", pcid);
                    cmd.Parameters.AddWithValue("@opdate", opdate);
                    // With dic mapping two headers to columns a and b this builds: insert into
                    // helpdesk_asset_pj (assettag, pcid , a,b, opdate ) values (@assettag, @pcid,
                    // @p0,@p1, @opdate), and otherwise update ... set a=@p0, b=@p1, opdate=@opdate
                    // , pcid=@pcid where assettag=@assettag.
                    sql = "if ( not exists ( select * from helpdesk_asset_pj where assettag=@assettag ))  begin insert into helpdesk_asset_pj (assettag, pcid , ";
                    foreach (KeyValuePair<string, string> _item in dic)
                    {
                        sql += _item.Value + ",";
                    }

                    sql += " opdate ) values (@assettag, @pcid, ";
                    int index = 0;
                    foreach (KeyValuePair<string, string> _item in dic)
                    {
                        string paramName = "@p" + index;
                        sql += paramName + ",";
                        // Convert.ToString turns a DBNull cell into an empty string.
                        cmd.Parameters.AddWithValue(paramName, Convert.ToString(dr[_item.Key]));
                        index++;
                    }
                    sql += " @opdate)  end ";
                    sql += " else  begin  update helpdesk_asset_pj set  ";
                    index = 0;
                    // The update reuses the @pN parameters already added, so this loop must walk
                    // dic in the same order as the one above.
                    foreach (KeyValuePair<string, string> _item in dic)
                    {
                        sql += _item.Value + "=@p" + index + ", ";
                        index++;
                    }
                    sql += " opdate=@opdate , pcid=@pcid where assettag=@assettag ";

                    sql += " end ";
                    cmd.CommandText = sql;
                    cmd.ExecuteNonQuery();
                }
                tran.Commit();
            }
            catch
            {
                tran.Rollback();
                con.Close();
                throw;
            }
            con.Close();
        }


        /// <summary>
        /// Returns the column whose config value equals the header, case-insensitively and with
        /// both sides trimmed; the first match wins, so " Serial " matches "serial". ID in any case
        /// and 配件资产编号 return an empty string, as does a header with no match, because ImportData
        /// writes assettag itself.
        /// </summary>
        public string GetColByText(System.Data.DataTable all, string Value)
        {
            if (Value.ToUpper() == "ID" || Value == "配件资产编号")
            {
                return "";
            }
            else
            {
                foreach (System.Data.DataRow dr in all.Rows)
                {
                    if (dr["value"].ToString().ToLower().Trim() == Value.ToLower().Trim())
                    {
                        return dr["name"].ToString();
                    }
                }
            }

            return "";
        }

    }
}
