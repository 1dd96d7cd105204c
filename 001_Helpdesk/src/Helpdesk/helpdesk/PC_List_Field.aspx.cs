/*
 * Lets a user choose which fields in pc_list_all.xml are marked as used; xmlpath and xmlused both
 * point at that file. The first load binds every entry to the checkbox list and ticks those with
 * isused=1. btn_update_Click copies each tick state back into isused and rewrites the same file.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public partial class PC_List_Field : System.Web.UI.Page
    {
        public string xmlpath = "~/app_data/pc_list_all.xml";
        public string xmlused = "~/app_data/pc_list_all.xml";
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                DataTable dt = Helper.ReadConfigXml(xmlpath);



                cbl_fileds.DataSource = dt;
                cbl_fileds.DataTextField = "text";
                cbl_fileds.DataValueField = "value";
                cbl_fileds.DataBind();

                DataView dv = new DataView(dt);
                dv.RowFilter = " isused=1 ";

                foreach (DataRowView drv in dv)
                {
                    cbl_fileds.Items.FindByValue(drv["value"].ToString()).Selected = true;
                }

            }


        }

        protected void btn_update_Click(object sender, EventArgs e)
        {
            string v = "";
            string checkflag = "";


            DataTable dt = Helper.ReadConfigXml(xmlused);
            // A row gets "1" or "0" from the checkbox whose value matches its value column; rows
            // with no matching checkbox keep their old isused.
            foreach (DataRow dr in dt.Rows)
            {

                foreach (ListItem li in cbl_fileds.Items)
                {
                    v = li.Value;
                    checkflag = li.Selected ? "1" : "0";

                    if (dr["value"].ToString() == v)
                    {
                        dr["isused"] = checkflag;
                    }

                }


            }



            // Overwrites the config file in place; the message tells the user the change shows
            // after a refresh.
            dt.WriteXml(System.Web.HttpContext.Current.Server.MapPath(xmlused));
            Helper.Result(this, "操作成功，刷新后显示");
        }
    }
}
