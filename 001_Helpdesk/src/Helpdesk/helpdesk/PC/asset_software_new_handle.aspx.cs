/*
 * Creates and edits software asset records (helpdesk_asset_software) from JSON posted in obj1.
 * Page_Load refreshes the "pc_software_tree_" prefix and dispatches on "t". The methods save
 * through the LINQ to SQL context, write no log rows, and return the id or an exception message as
 * the response text.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using helpdesk.Code.LingDB;
using System.Data.SqlClient;
using System.Web.Script.Serialization;

namespace helpdesk.helpdesk.PC
{
    public class asset_software_new_handle : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string t = Request["t"];
            // Runs on every request, before the "t" check.
            Helper.Refresh("pc_software_tree_");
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
                // Removes the master-page prefix so the posted keys match helpdesk_asset_software
                // properties.
                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                string json2 = Request.Form["obj2"];
                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset_software)) as helpdesk_asset_software;
                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                db.helpdesk_asset_software.InsertOnSubmit(asset);
                db.SubmitChanges();
                // Read after SubmitChanges, so it holds the key of the inserted row.
                int ID = asset.id;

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
            try
            {
                string json = (Request.Form["obj1"] ?? "").Replace("ctl00$ContentPlaceHolder1$", "");
                // A missing or non-numeric id throws here, and the catch returns the message as
                // the response.
                int ID = int.Parse(Request.Form["id"]);

                var jsSerializer = new JavaScriptSerializer();
                var asset = jsSerializer.Deserialize(json, typeof(helpdesk_asset_software)) as helpdesk_asset_software;
                AssetDataClassesDataContext db = new AssetDataClassesDataContext(Helper.GetCon());
                // First throws when no row has this id. The posted values reach the tracked row
                // through CopyModel before saving.
                helpdesk_asset_software asset2 = db.helpdesk_asset_software.First(c => c.id == ID);
                ModelTools.CopyModel(asset2, asset);
                db.SubmitChanges();
                
                Response.Write(ID);
            }
            catch (Exception ex)
            {
                Response.Write(ex.Message);
            }

        }
    }
}
