/*
 * Copies directory data into the database, acting only when the request carries from=exe. The t
 * parameter picks one job. t=ou imports OUs, builds their full paths and refreshes the asset tree.
 * t=pc and t=user each empty their table and reinsert every computer or user returned by ADHelper,
 * storing the OU parsed from each entry's DN as oudept. fixuser=1 is checked separately and copies
 * display name and OU from ad_users onto matching assets. Each sync branch logs its success and
 * writes a short completion message to the response.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using helpdesk.BLL;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace helpdesk.Admin
{
    public partial class Ad_OU_Tongbu : System.Web.UI.Page
    {
        protected HtmlForm form1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request["from"] == "exe")
            {
                Do();
            }
        }

        public void Do()
        {
            #region ou
            if (Request["t"] == "ou")
            {
                var bll = new ADHelper();
                // OUs are imported first, then full paths are generated; those fullpath values are
                // what the OU tree pages compare against oudept prefixes.
                ADHelper.InsertOuToDb();

                bll.GenDeptFullPath();
                ADLogs.AddLogs("同步OU成功", "");
                AssetHelper.Fix_VDept_OU();
                ADLogs.AddLogs("更新虚拟资产树成功", "");
                Response.Write("更新OU完成");
            }
            #endregion
            #region pc
            if (Request["t"] == "pc")
            {
                //清空表pc // user
                List<ADPCInfo> pclist = new List<ADPCInfo>();
                pclist = ADHelper.GetAllAdPcs();

                SqlConnection con = new SqlConnection();
                con.ConnectionString = Helper.GetCon();
                SqlCommand cmd = new SqlCommand();
                cmd.Connection = con;
                // 900 seconds applies to each statement run on this command, which is reused for
                // the truncate and for every insert.
                cmd.CommandTimeout = 900;

                con.Open();

                // Truncate-then-insert makes this a full replacement, not a merge: computers no
                // longer returned by the directory simply disappear from ad_pcs.
                cmd.CommandText = "truncate table ad_pcs";
                cmd.ExecuteNonQuery();
                string oudept = "";
                foreach (var x in pclist)
                {

                    // oudept is the OU part of the computer's DN, the value the OU tree counts and
                    // Ad_OU_PC filters by prefix.
                    oudept = ADHelper.ParseOUFromDN(x.AdPath);
                    cmd.CommandText = @"
                       INSERT INTO ad_pcs(pcname,os,whencreated,lastlogon,adpath,oudept)
                       values(@pcname,@os,@whencreated,@lastlogon,@adpath,@oudept) 
                       ";
                    cmd.Parameters.AddWithValue("@pcname", x.Pcname);
                    cmd.Parameters.AddWithValue("@os", x.OS);
                    cmd.Parameters.AddWithValue("@whencreated", x.whencreated);
                    cmd.Parameters.AddWithValue("@lastlogon", x.Lastlogon);
                    cmd.Parameters.AddWithValue("@adpath", x.AdPath);
                    cmd.Parameters.AddWithValue("@oudept", oudept);
                    cmd.ExecuteNonQuery();
                    // Clearing is needed because the same command is reused; otherwise the next
                    // row's AddWithValue calls would add a second set of parameters with the same
                    // names.
                    cmd.Parameters.Clear();
                }
                con.Close();

                ADLogs.AddLogs("同步PC成功", "");
                Response.Write("更新PC完成");

            }
            #endregion
            #region user
            if (Request["t"] == "user")
            {
                //清空表pc // user
                List<ADUserInfo> userlist = new List<ADUserInfo>();
                userlist = ADHelper.GetAllAdUsers();

                SqlConnection con = new SqlConnection();
                con.ConnectionString = Helper.GetCon();
                SqlCommand cmd = new SqlCommand();
                cmd.Connection = con;
                cmd.CommandTimeout = 900;
                con.Open();
                // Same full-replacement pattern as the computer sync, applied to ad_users.
                cmd.CommandText = "truncate table ad_users";
                cmd.ExecuteNonQuery();
                string oudept = "";


                foreach (var x in userlist)
                {
                    // Users get oudept through the same DN parsing as computers, so both trees
                    // share one OU key format.
                    oudept = ADHelper.ParseOUFromDN(x.ADPath);
                    cmd.CommandText = @" 
                   INSERT INTO ad_users(username,city,office,tel,fax,email,title,department,company,displayname,mobile,oudept)
                   values(@username,@city,@office,@tel,@fax,@email,@title,@department,@company,@displayname,@mobile,@oudept) 
                  ";
                    cmd.Parameters.AddWithValue("@username", x.Username);
                    cmd.Parameters.AddWithValue("@city", x.City);
                    cmd.Parameters.AddWithValue("@office", x.Office);
                    cmd.Parameters.AddWithValue("@tel", x.Tel);
                    cmd.Parameters.AddWithValue("@fax", x.Fax);
                    cmd.Parameters.AddWithValue("@email", x.Email);
                    cmd.Parameters.AddWithValue("@title", x.Title);
                    cmd.Parameters.AddWithValue("@department", x.Department);
                    cmd.Parameters.AddWithValue("@company", x.Company);
                    cmd.Parameters.AddWithValue("@displayname", x.DisplayName);
                    cmd.Parameters.AddWithValue("@mobile", x.Mobile);
                    cmd.Parameters.AddWithValue("@oudept", oudept);
                    cmd.ExecuteNonQuery();
                    cmd.Parameters.Clear();
                }
                con.Close();
                ADLogs.AddLogs("同步User成功", "");
                Response.Write("更新User完成");
            }
            #endregion

            // Evaluated whatever t is, so it can run alone or in the same request as a sync.
            if (Request["fixuser"]=="1")
            {
                // The inner join only touches assets whose enduser equals some ad_users username;
                // other assets keep their display name and dept.
                string sql = "UPDATE helpdesk_asset\r\nSET helpdesk_asset.displayname=ad_users.displayname, \r\nhelpdesk_asset.dept=ad_users.oudept\r\nFROM helpdesk_asset  \r\nINNER JOIN ad_users   ON helpdesk_asset.enduser = ad_users.username;\r\n";
                DBHelper.Instance.ExeNonquery(sql);


            }


        }
    }
}
