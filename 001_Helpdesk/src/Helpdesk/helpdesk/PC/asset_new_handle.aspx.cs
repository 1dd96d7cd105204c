/*
 * Creates and updates hardware asset records from AJAX posts and writes audit rows to
 * helpdesk_asset_logs. Page_Load reads the query value "t" and sends "add" to _Add and "edit" to
 * _Edit; any other value does nothing beyond the refresh call. Both methods deserialize the JSON
 * in form field obj1 into a helpdesk_asset and save it through AssetDataClassesDataContext. The
 * response body is the asset id on success or the exception message on failure, so the client has
 * to tell them apart by content.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using helpdesk.Code.LingDB;
using System.Data.SqlClient;
using System.Web.Script.Serialization;
using System.Data;

namespace helpdesk.helpdesk.PC
{
    public class asset_new_handle : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string t = Request["t"];
            // Runs before dispatch, so it happens on every request, even when "t" matches neither
            // branch.
            Helper.Refresh("pc_tree_");
            if (t == "add")
            {
                _Add();
            }
            else if (t == "edit")
            {
                _Edit();
            }
        }

        /// <summary>
        /// 新增资产
        /// </summary>
        public void _Add()
        {
            try
            {
                // The posted keys carry the master-page control prefix
                // "ctl00$ContentPlaceHolder1$". Stripping it turns
                // "ctl00$ContentPlaceHolder1$name" into "name", so JavaScriptSerializer can match
                // the keys to helpdesk_asset properties. A missing obj1 becomes an empty string.
                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                string json2 = Request.Form["obj2"];
                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset)) as helpdesk_asset;
                // Counts existing assets with the same name. Single quotes are doubled for the
                // literal, and a null name is compared as ''.
                string sql = " select count(*) from  helpdesk_asset where name='" + (asset.name ?? "").Replace("'", "''") + "'";
                string num = (DBHelper.Instance.ExeScalar(sql))?.ToString()??"";
                // Any result other than "0" stops the add before anything is inserted. This
                // includes "" when the scalar comes back null.
                if (num != "0") { Response.Write("机器名冲突"); return; }
                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                asset.purchaselogs = asset.lastpdlogs = "";   // 采购、盘点记录以 @logs+purchaselogs 追加, NULL 会使记录一直为空
                db.helpdesk_asset.InsertOnSubmit(asset);
                db.SubmitChanges();
                // Read after SubmitChanges, so it holds the key of the row that was just inserted.
                int ID = asset.id;
                string currentName = UserHelper.GetUserName;
                // Every value is bound as a parameter, and opdate comes from the database server's
                // getdate().
                sql = @"
                insert into helpdesk_asset_logs (pcid,pcname,optype,opdate,contents,opuser,code) 
                values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@code)
                ";
                SqlParameter[] parms = { 
                                       new SqlParameter("@pcid", ID),
                                       new SqlParameter("@pcname", asset.name),
                                       new SqlParameter("@optype", "新增资产"),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@code", asset.code),
                                       new SqlParameter("@contents", currentName + "添加了名称为" + asset.name + "，资产编号为" + asset.code + "的资产")
                                   };
                DBHelper.Instance.ExeNonquery(sql, parms);
                // The bare numeric id is the success signal to the caller.
                Response.Write(ID);
            }
            catch (Exception ex)
            {
                Response.Write(ex.Message);
            }

        }
        /// <summary>
        /// 编辑资产信息
        /// </summary>
        public void _Edit()
        {
            try
            {

                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                // A missing or non-numeric id throws here. The catch below turns that into the
                // response text, and nothing is changed.
                int ID = int.Parse(Request.Form["id"]);

                // Snapshots the user fields before the update so they can be compared afterwards.
                // Rows[0] throws when no asset has this id.
                DataRow row = DBHelper.Instance.ExeDataSet("select enduser,displayname ,dept from helpdesk_asset where id=" + ID.ToString()).Tables[0].Rows[0];
                string oldenduser = row["enduser"].ToString();
                string olddisplayname = row["displayname"].ToString();
                string olddept = row["dept"].ToString();

                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset)) as helpdesk_asset;
                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                // First throws if the row does not exist. The tracked row asset2 and the posted
                // values go to CopyModel, and only what ends up on asset2 is saved by
                // SubmitChanges.
                helpdesk_asset asset2 = db.helpdesk_asset.First(c => c.id == ID);
                ModelTools.CopyModel(asset2, asset);
                db.SubmitChanges();

                //  记录下日志，说明是谁更改了使用者信息

                string currentName = UserHelper.GetUserName;
                // Re-reads the row after saving, so the log uses the stored values, including name
                // and code, rather than the posted JSON.
                row = DBHelper.Instance.ExeDataSet("select name, code , enduser,displayname, dept from helpdesk_asset where id=" + ID.ToString()).Tables[0].Rows[0];
                string newenduser = row["enduser"].ToString();
                string newdisplayname = row["displayname"].ToString();
                string newdept = row["dept"].ToString();
                string rname = row["name"].ToString();
                string rcode = row["code"].ToString();
                // The comparison ignores case, so a change from "ABC" to "abc" writes no log.
                // Changes to dept or displayname alone also write no log.
                if(oldenduser.ToLower()!=newenduser.ToLower())
                {
                    string sql = " insert into helpdesk_asset_logs (pcid,pcname,optype,opdate,contents,opuser, code) values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@code) ";
                    SqlParameter[] parms = { 
                                         new SqlParameter("@pcid", ID),
                                       new SqlParameter("@pcname", rname),
                                       new SqlParameter("@optype", "用户变更"),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@code", rcode),
                                       new SqlParameter("@contents", "资产使用者变更。 从" + olddept + " "+ olddisplayname + "("+ oldenduser + ")变更为"+ newdept+ " "+ newdisplayname + "(" +  newenduser+")")
                                      };
                    DBHelper.Instance.ExeNonquery(sql, parms);
                }

                Response.Write(ID);
            }
            catch (Exception ex)
            {
                Response.Write(ex.Message);
            }

        }
    }
}
