/*
 * Reads and writes the PC inventory tables through DBHelper.Instance, passing every value as a
 * SqlParameter and turning null strings into "". Lookup lists come from helpdesk_pc_param filtered
 * by types and bound by parameter name. A PC's extra properties live as name/value rows in
 * helpdesk_pc_details keyed by pcid. InsertDB fills them from a web Table, and DeletePCParam
 * removes them, as DeletePC also does along with the PC itself. Assets and software follow one
 * pattern: a parameter builder shared by the insert, which returns the new identity, and by the
 * update.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI.WebControls;

namespace Helpdesk.BLL
{
    /// <summary>
    /// PC 台账 (helpdesk_pc, 明细 helpdesk_pc_details), 资材 (helpdesk_pc_asset), 软件 (helpdesk_software),
    /// 参数表 (helpdesk_pc_param: types, paramname, orderid) 与资产日志 (helpdesk_asset_logs).
    /// 修改人与时间记入 helpdesk_logs (调用方), 表中不存
    /// </summary>
    public class PCHelper
    {
        #region 参数

        public static DataView GetPcParamByPara(string types)
        {
            // Ordered by orderid with id breaking ties, so entries with equal orderid keep a
            // stable order; a null types matches "".
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_pc_param where types=@types order by orderid asc, id asc",
                new SqlParameter("@types", types ?? "")).Tables[0].DefaultView;
        }

        /// <summary>
        /// 以参数名绑定列表 (列表的 AppendDataBoundItems 保留其原有项, 如 "全部")
        /// </summary>
        public static void BindPcParam(ListControl lc, string types)
        {
            // Text and value are both paramname, so the selected value is the name itself.
            lc.DataSource = GetPcParamByPara(types);
            lc.DataTextField = "paramname";
            lc.DataValueField = "paramname";
            lc.DataBind();
        }

        /// <summary>
        /// 使用状态的显示文字 (空为 "未知")
        /// </summary>
        public static string GetUseStatus(object usestatus)
        {
            // null, DBNull and "" all show as "未知"; any other value is shown as its text.
            string s = usestatus == null || usestatus == DBNull.Value ? "" : usestatus.ToString();
            return s == "" ? "未知" : s;
        }

        #endregion

        #region PC

        public static DataSet GetPcById(int id)
        {
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_pc where id=@id", new SqlParameter("@id", id));
        }

        public static void UpdatePc(string pcname, string assettag, string spec, string serial, string dept, string enduser, string usetype, string usestatus,
            string os, string office, DateTime buydate, DateTime expiredate, string display, string mainboardserialno, string mainboardmanufacture,
            string storeplace, string ip, string prev1, string prev2, string note, string updateby, int updateuid, DateTime updatedate, int id)
        {
            // The prev1 and prev2 arguments are written to the prezver1 and prezver2 columns;
            // buydate and expiredate are stored as given.
            string sql = @"update helpdesk_pc set pcname=@pcname, assettag=@assettag, spec=@spec, serial=@serial, dept=@dept, enduser=@enduser, usetype=@usetype,
usestatus=@usestatus, os=@os, office=@office, buydate=@buydate, expiredate=@expiredate, display=@display, mainboardserialno=@mainboardserialno,
mainboardmanufacture=@mainboardmanufacture, storeplace=@storeplace, ip=@ip, prezver1=@prev1, prezver2=@prev2, note=@note where id=@id";
            DBHelper.Instance.ExeNonquery(sql,
                new SqlParameter("@pcname", pcname ?? ""), new SqlParameter("@assettag", assettag ?? ""), new SqlParameter("@spec", spec ?? ""),
                new SqlParameter("@serial", serial ?? ""), new SqlParameter("@dept", dept ?? ""), new SqlParameter("@enduser", enduser ?? ""),
                new SqlParameter("@usetype", usetype ?? ""), new SqlParameter("@usestatus", usestatus ?? ""), new SqlParameter("@os", os ?? ""),
                new SqlParameter("@office", office ?? ""), new SqlParameter("@buydate", buydate), new SqlParameter("@expiredate", expiredate),
                new SqlParameter("@display", display ?? ""), new SqlParameter("@mainboardserialno", mainboardserialno ?? ""),
                new SqlParameter("@mainboardmanufacture", mainboardmanufacture ?? ""), new SqlParameter("@storeplace", storeplace ?? ""),
                new SqlParameter("@ip", ip ?? ""), new SqlParameter("@prev1", prev1 ?? ""), new SqlParameter("@prev2", prev2 ?? ""),
                new SqlParameter("@note", note ?? ""), new SqlParameter("@updateby", updateby ?? ""), new SqlParameter("@updateuid", updateuid),
                new SqlParameter("@updatedate", updatedate), new SqlParameter("@id", id));
        }

        public static void DeletePC(int id)
        {
            // Both deletes run in one batch, details first, so no detail rows are left behind for
            // the removed id.
            DBHelper.Instance.ExeNonquery("delete from helpdesk_pc_details where pcid=@id; delete from helpdesk_pc where id=@id", new SqlParameter("@id", id));
        }

        /// <summary>
        /// 删除 PC 的全部明细 (硬件, 软件...)
        /// </summary>
        public static void DeletePCParam(int id)
        {
            // Removes rows of every types value for this PC, not just one group.
            DBHelper.Instance.ExeNonquery("delete from helpdesk_pc_details where pcid=@id", new SqlParameter("@id", id));
        }

        /// <summary>
        /// 明细表格: 每行两对 (名称格, 文本框格), 写入 helpdesk_pc_details
        /// </summary>
        public static void InsertDB(Table tb, string types, object pcid)
        {
            // Accepts any convertible id, e.g. the decimal that an identity query returns.
            int id = Convert.ToInt32(pcid);
            foreach (TableRow tr in tb.Rows)
            {
                // Cells are read in pairs (0,1), (2,3) and so on; a trailing odd cell, e.g. the
                // fifth of five, is skipped.
                for (int i = 0; i + 1 < tr.Cells.Count; i += 2)
                {
                    string pname = tr.Cells[i].Text;
                    TextBox box = null;
                    // If a value cell holds several text boxes, the last one wins.
                    foreach (System.Web.UI.Control c in tr.Cells[i + 1].Controls)
                    {
                        if (c is TextBox) box = (TextBox)c;
                    }
                    // Pairs with no name text or no text box are skipped; an empty box still
                    // stores "".
                    if (box == null || string.IsNullOrEmpty(pname)) continue;
                    // One insert per pair, each its own statement, so a failure part way leaves
                    // the earlier rows saved.
                    DBHelper.Instance.ExeNonquery("insert into helpdesk_pc_details(pcid,types,pname,pvalue) values(@pcid,@types,@pname,@pvalue)",
                        new SqlParameter("@pcid", id), new SqlParameter("@types", types ?? ""), new SqlParameter("@pname", pname),
                        new SqlParameter("@pvalue", box.Text ?? ""));
                }
            }
        }

        public static void InsertPcLog(int pcid, string pcname, string contents, string optype)
        {
            // The date comes from the database server clock, opuser from UserHelper.GetUserName,
            // and code is always empty.
            DBHelper.Instance.ExeNonquery("insert into helpdesk_asset_logs (pcid,pcname,optype,opdate,contents,opuser,code) values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,'')",
                new SqlParameter("@pcid", pcid), new SqlParameter("@pcname", pcname ?? ""), new SqlParameter("@optype", optype ?? ""),
                new SqlParameter("@contents", contents ?? ""), new SqlParameter("@opuser", UserHelper.GetUserName));
        }

        #endregion

        #region 资材与软件

        public static object AddAsset(string assetname, string manufacturer, string serialno, DateTime buydate, DateTime expiredate, string types, string usestatus,
            string storein, string prev1, string prev2, string notes, string createby)
        {
            // Insert and select run in one batch; @@identity returns the last identity value
            // produced in the session, here the new asset id, as the scalar result.
            return DBHelper.Instance.ExeScalar(@"insert into helpdesk_pc_asset(assetname,manufacture,serialno,buydate,expiredate,types,usestatus,storein,prev1,prev2,notes,opuser,createdate)
values(@assetname,@manufacturer,@serialno,@buydate,@expiredate,@types,@usestatus,@storein,@prev1,@prev2,@notes,@createby,getdate()); select @@identity",
                AssetParams(assetname, manufacturer, serialno, buydate, expiredate, types, usestatus, storein, prev1, prev2, notes, createby, 0));
        }

        public static void UpdateAsset(string assetname, string manufacturer, string serialno, DateTime buydate, DateTime expiredate, string types, string usestatus,
            string storein, string prev1, string prev2, string notes, string updateby, int id)
        {
            // updateby is bound under @createby and written to opuser; createdate keeps the value
            // set on insert.
            DBHelper.Instance.ExeNonquery(@"update helpdesk_pc_asset set assetname=@assetname, manufacture=@manufacturer, serialno=@serialno, buydate=@buydate,
expiredate=@expiredate, types=@types, usestatus=@usestatus, storein=@storein, prev1=@prev1, prev2=@prev2, notes=@notes, opuser=@createby where id=@id",
                AssetParams(assetname, manufacturer, serialno, buydate, expiredate, types, usestatus, storein, prev1, prev2, notes, updateby, id));
        }

        private static SqlParameter[] AssetParams(string assetname, string manufacturer, string serialno, DateTime buydate, DateTime expiredate, string types,
            string usestatus, string storein, string prev1, string prev2, string notes, string by, int id)
        {
            // Parameter names match both the insert and the update text, so one array serves both;
            // the manufacturer argument goes to the manufacture column.
            return new SqlParameter[]
            {
                new SqlParameter("@assetname", assetname ?? ""), new SqlParameter("@manufacturer", manufacturer ?? ""),
                new SqlParameter("@serialno", serialno ?? ""), new SqlParameter("@buydate", buydate), new SqlParameter("@expiredate", expiredate),
                new SqlParameter("@types", types ?? ""), new SqlParameter("@usestatus", usestatus ?? ""), new SqlParameter("@storein", storein ?? ""),
                new SqlParameter("@prev1", prev1 ?? ""), new SqlParameter("@prev2", prev2 ?? ""), new SqlParameter("@notes", notes ?? ""),
                new SqlParameter("@createby", by ?? ""), new SqlParameter("@id", id)
            };
        }

        public static object AddSoft(string softwarename, string manufacturer, string serialno, string types, DateTime buydate, string prev1, string prev2,
            string notes, string createby)
        {
            // Same batch pattern as AddAsset, returning the new software id as the scalar.
            return DBHelper.Instance.ExeScalar(@"insert into helpdesk_software(softwarename,manufacture,serialno,types,buydate,prev1,prev2,notes,opuser,createdate)
values(@softwarename,@manufacturer,@serialno,@types,@buydate,@prev1,@prev2,@notes,@createby,getdate()); select @@identity",
                SoftParams(softwarename, manufacturer, serialno, types, buydate, prev1, prev2, notes, createby, 0));
        }

        public static void UpdateSoft(string softwarename, string manufacturer, string serialno, string types, DateTime buydate, string prev1, string prev2,
            string notes, string updateby, int id)
        {
            // As in UpdateAsset, the editor goes to opuser and createdate is left alone.
            DBHelper.Instance.ExeNonquery(@"update helpdesk_software set softwarename=@softwarename, manufacture=@manufacturer, serialno=@serialno, types=@types,
buydate=@buydate, prev1=@prev1, prev2=@prev2, notes=@notes, opuser=@createby where id=@id",
                SoftParams(softwarename, manufacturer, serialno, types, buydate, prev1, prev2, notes, updateby, id));
        }

        private static SqlParameter[] SoftParams(string softwarename, string manufacturer, string serialno, string types, DateTime buydate, string prev1,
            string prev2, string notes, string by, int id)
        {
            // Unlike the asset list, there is no expiry date, status or storage place here.
            return new SqlParameter[]
            {
                new SqlParameter("@softwarename", softwarename ?? ""), new SqlParameter("@manufacturer", manufacturer ?? ""),
                new SqlParameter("@serialno", serialno ?? ""), new SqlParameter("@types", types ?? ""), new SqlParameter("@buydate", buydate),
                new SqlParameter("@prev1", prev1 ?? ""), new SqlParameter("@prev2", prev2 ?? ""), new SqlParameter("@notes", notes ?? ""),
                new SqlParameter("@createby", by ?? ""), new SqlParameter("@id", id)
            };
        }

        #endregion
    }
}
