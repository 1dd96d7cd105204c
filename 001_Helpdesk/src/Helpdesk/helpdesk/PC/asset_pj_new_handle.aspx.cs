/*
 * Creates and edits accessory records (helpdesk_asset_pj) and logs when an accessory is bound to,
 * unbound from, or moved between PC assets in helpdesk_asset_logs. Page_Load dispatches on "t"
 * after refreshing the "pc_pj_tree_" prefix. A pcid of null or 0 counts as "not bound" throughout.
 * _Edit compares the binding stored before the update with the posted one to choose which log rows
 * to write. Each method writes the new or edited id, or an exception message, as the response.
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
    public class asset_pj_new_handle : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string t = Request["t"];
            // Runs on every request, before the "t" check.
            Helper.Refresh("pc_pj_tree_");
            if (t == "edit")
            {
                _Edit();
            }
            else if (t == "add")
            {
                _Add();
            }
        }
        /// <summary>
        /// 新增资产
        /// </summary>
        public void _Add()
        {
            try
            {
                string currentName = UserHelper.GetUserName;
                // Drops the master-page prefix from the posted keys so they match
                // helpdesk_asset_pj property names.
                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                string json2 = Request.Form["obj2"];
                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset_pj)) as helpdesk_asset_pj;
                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                db.helpdesk_asset_pj.InsertOnSubmit(asset);
                db.SubmitChanges();
                int ID = asset.id;

                // Only a pcid that has a value and is not 0 counts as a binding; otherwise no log
                // row is written.
                if(asset.pcid.HasValue && asset.pcid.Value!=0)
                {
                    // Looks up the host PC's name. If no asset has that id, the result is an empty
                    // string.
                    string pcname = (DBHelper.Instance.ExeScalar(" select name from helpdesk_asset where ID=" + asset.pcid.Value.ToString()))?.ToString()??"";
                    string sql = @" insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,pjname,pjcode,code) 
                                    values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@pjname,@pjcode,@code) ";
                    SqlParameter[] parms = { 
                                        new SqlParameter("@pcid", asset.pcid.Value),
                                       new SqlParameter("@pcname", pcname),
                                       new SqlParameter("@optype", "新配件绑定"),
                                       new SqlParameter("@code", asset.pcassettag),
                                       new SqlParameter("@pjname", asset.assetname),
                                       new SqlParameter("@pjcode", asset.assettag),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@contents", currentName + "把" + asset.assetname + "(" + asset.assettag + ")的配件绑定到了"+pcname+"("+asset.pcassettag+")资产上")
                                   };
                    DBHelper.Instance.ExeNonquery(sql, parms);
                }


                Response.Write(ID);
            }
            catch (Exception exp)
            {
                Response.Write(exp.Message);
            }

        }
        /// <summary>
        /// 编辑资产信息
        /// </summary>
        public void _Edit()
        {
            // This is read outside the try, so an exception here propagates instead of being
            // written to the response.
            string currentName = UserHelper.GetUserName;
            try
            {
                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                int ID = int.Parse(Request.Form["id"]);

                string oldpcid = "";
                string oldpcassettag = "";
                // Captures the binding before the update. A NULL pcid becomes "" through ToString,
                // and 0 is turned into "" on the next line, so "" means unbound in both cases.
                DataRow row = DBHelper.Instance.ExeDataSet("select   pcid,    pcassettag from helpdesk_asset_pj where id=" + ID.ToString()).Tables[0].Rows[0];
                oldpcid = row["pcid"].ToString();
                if (oldpcid == "0") { oldpcid = ""; }
                oldpcassettag = row["pcassettag"].ToString();

                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset_pj)) as helpdesk_asset_pj;
                // When no pcid is posted, the host tag is emptied before the copy, so an unbound
                // accessory is saved without a stale host tag.
                if (!asset.pcid.HasValue)
                {
                    asset.pcassettag = "";
                }

                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                helpdesk_asset_pj asset2 = db.helpdesk_asset_pj.First(c => c.id == ID);
                ModelTools.CopyModel(asset2, asset);
                db.SubmitChanges();
                //  记录下日志，说明是谁更改了使用者信息
                string nowpcid = "";
                // Uses the same rule as for the old value. For example, an old NULL and a posted 5
                // give "" and "5", which takes the new-binding branch.
                if (asset.pcid.HasValue && asset.pcid.Value != 0) { nowpcid = asset.pcid.Value.ToString(); }
                // This branch covers records that were unbound. Unbound to unbound writes nothing.
                if (oldpcid== "")//说明原来的是没有绑定的
                {
                    if (nowpcid != "")//说明新添加的是绑定的
                    {
                        //查找出pc资产信息
                        string pcname = (DBHelper.Instance.ExeScalar(" select name from helpdesk_asset where ID=" + asset.pcid.Value.ToString()))?.ToString()??"";
                        string sql = @" insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,pjname,pjcode,code) 
                                    values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@pjname,@pjcode,@code) ";
                        SqlParameter[] parms = { 
                                        new SqlParameter("@pcid", asset.pcid.Value),
                                       new SqlParameter("@pcname", pcname),
                                       new SqlParameter("@optype", "新配件绑定"),
                                       new SqlParameter("@code", asset.pcassettag),
                                       new SqlParameter("@pjname", asset.assetname),
                                       new SqlParameter("@pjcode", asset.assettag),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@contents", currentName + "把" + asset.assetname + "(" + asset.assettag + ")的配件绑定到了"+pcname+"("+asset.pcassettag+")资产上")
                                   };
                        DBHelper.Instance.ExeNonquery(sql, parms);

                    }

                }

                else
                {
                    // The comparison is on strings, so "5" against "5" logs nothing, even if other
                    // fields changed.
                    if (oldpcid != nowpcid)//说明配件修改了绑定关系了
                    {
                        // Unbinding is logged against the old PC id and its old asset tag.
                        if (nowpcid == "")//说明原来是绑定的，但是现在不绑定了。
                        {
                            // pcname stays empty, so the contents show "()" around the posted
                            // pcassettag. That tag was emptied earlier if no pcid was posted.
                            string pcname = "";//肯定是空的

                            pcname = "";
                            string sql = @" insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,pjname,pjcode,code) 
                                    values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@pjname,@pjcode,@code) ";
                            SqlParameter[] parms = { 
                                        new SqlParameter("@pcid", oldpcid),
                                       new SqlParameter("@pcname", pcname),
                                       new SqlParameter("@optype", "移除配件绑定"),
                                       new SqlParameter("@code", oldpcassettag),
                                       new SqlParameter("@pjname", asset.assetname),
                                       new SqlParameter("@pjcode", asset.assettag),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@contents", currentName + "移除了" + asset.assetname + "(" + asset.assettag + ")配件对"+ pcname + "("+ asset.pcassettag + ")的绑定")
                                   };
                            DBHelper.Instance.ExeNonquery(sql, parms);

                        }
                        else//说明原来的绑定资产换了。
                        {
                            // A rebind writes two rows with the same optype. The first is against
                            // the old PC, with empty pcname and pjname. The second, below, is
                            // against the new PC.
                            string sql = @" insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,pjname,pjcode,code) 
                                    values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@pjname,@pjcode,@code) ";
                            SqlParameter[] parms = { 
                                        new SqlParameter("@pcid", oldpcid),
                                       new SqlParameter("@pcname", ""),
                                       new SqlParameter("@optype", "配件变更绑定"),
                                       new SqlParameter("@code", oldpcassettag),
                                       new SqlParameter("@pjname", ""),
                                       new SqlParameter("@pjcode", asset.assettag),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@contents", currentName + "移除了对配件" + asset.assetname + "(" + asset.assettag + ")绑定")
                                   };
                            DBHelper.Instance.ExeNonquery(sql, parms);

                            // Looks up the new host's name. If that asset is missing, it is an
                            // empty string.
                            string pcname = (DBHelper.Instance.ExeScalar(" select name from helpdesk_asset where ID=" + asset.pcid.Value.ToString()))?.ToString()??"";
                            //上面的是之前的绑定移除记录，下面的是给现在的绑定

                            sql = @" insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,pjname,pjcode,code) 
                                    values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@pjname,@pjcode,@code) ";
                            parms = new SqlParameter[] { 
                                        new SqlParameter("@pcid", asset.pcid.Value),
                                       new SqlParameter("@pcname", pcname),
                                       new SqlParameter("@optype", "配件变更绑定"),
                                       new SqlParameter("@code", asset.pcassettag),
                                       new SqlParameter("@pjname", asset.assetname),
                                       new SqlParameter("@pjcode", asset.assettag),
                                       new SqlParameter("@opuser", currentName),
                                       new SqlParameter("@contents", currentName + "把" + asset.assetname + "(" + asset.assettag + ")的配件绑定到了" + pcname + "(" + asset.pcassettag + ")资产上")
                                   };
                            DBHelper.Instance.ExeNonquery(sql, parms);

                        }

                    }
                }
                
                // The id is written whether or not any log row was produced.
                Response.Write(ID);
            }
            catch (Exception ex)
            {
                Response.Write(ex.Message);
            }

        }
    }
}
