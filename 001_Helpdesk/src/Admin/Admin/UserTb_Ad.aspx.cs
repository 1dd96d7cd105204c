/*
 * Copies directory data into local SQL tables when the page is requested. With from=exe, Do runs
 * the full sequence: the OU import and department paths, the user table ad_users, the computer
 * table ad_pcs, and the users_dept rebuild. When deluser=1 or delpc=1 is also passed, it then
 * prunes local users or assets that are missing from the fresh copies. With t=deptonly only the OU
 * steps run, and the response ends there. Each copy step truncates its table before refilling it,
 * so the tables hold only the latest pull.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI.WebControls;

namespace Admin.Admin
{
    public partial class UserTb_Ad : System.Web.UI.Page
    {
        ArrayList array2 = new ArrayList();
        protected void Page_Load(object sender, EventArgs e)
        {
            // The two query checks are independent. A request with both from=exe and t=deptonly
            // runs the full sync and then repeats the OU steps before ending.
            if (Request.QueryString["from"] == "exe")
            {
                Do();
                lbl_result.Text = "操作成功";
            }
            if (Request["t"] == "deptonly")
            {
                // These are the same OU steps as TongbuOU but without log entries. Response.End
                // stops the page, so nothing else renders.
                ADHelper.InsertOuToDb();
                ADHelper h = new ADHelper();
                h.GenDeptFullPath();
                AssetHelper.Fix_VDept_OU();
                Response.End();
            }

        }

        /// <summary>
        /// The order matters here. DeleteUser and DeletePC compare against ad_users and ad_pcs, so
        /// they must run after TongbuUser and TongbuPC have refilled those tables in this request.
        /// </summary>
        public  void Do()
        {
            TongbuOU();
            TongbuUser();
            TongbuPC();
            // ExeDept runs before DeleteUser. Departments of users pruned in this run therefore
            // stay in users_dept until the next run.
            ExeDept();    //department表
            if (Request["deluser"]=="1")
            {
                DeleteUser();
            }
            if (Request["delpc"]=="1")
            {
                DeletePC();
            }
            
        }

        public void TongbuOU()
        {
            ADHelper h1 = new ADHelper();
            ADHelper.InsertOuToDb();
            h1.GenDeptFullPath();
            ADLogs.AddLogs("同步OU成功", ""); ;
            AssetHelper.Fix_VDept_OU();
            ADLogs.AddLogs("更新虚拟资产树成功", "");
            
        }



        public void TongbuUser()
        {
            List<ADUserInfo> l = new List<ADUserInfo>();
            l = ADHelper.GetAllAdUsers();
            SqlConnection con = new SqlConnection(Helper.GetCon());
            SqlCommand com = new SqlCommand();
            com.Connection = con;
            // The 900-second timeout applies to each statement: the truncate and every single
            // insert.
            com.CommandTimeout = 900;
            con.Open();
            // The table is truncated first. If GetAllAdUsers returns an empty list, the table
            // stays empty, and a later deluser=1 then deletes every users_users row, because NOT
            // IN over an empty set is true for all rows.
            com.CommandText = "truncate table ad_users";
            com.ExecuteNonQuery();
            string oudept = "";
            foreach (var item in l)
            {
                // oudept is derived from the account's distinguished name and is stored separately
                // from the Department attribute.
                oudept = ADHelper.ParseOUFromDN(item.ADPath);
                com.CommandText = " \r\n        INSERT INTO ad_users(username,city,office,tel,fax,email,title,department,company,displayname,mobile,oudept)\r\n        values(@username,@city,@office,@tel,@fax,@email,@title,@department,@company,@displayname,@mobile,@oudept) \r\n       ";
                com.Parameters.AddWithValue("@username", item.Username);
                com.Parameters.AddWithValue("@city", item.City);
                com.Parameters.AddWithValue("@office", item.Office);
                com.Parameters.AddWithValue("@tel", item.Tel);
                com.Parameters.AddWithValue("@fax", item.Fax);
                com.Parameters.AddWithValue("@email", item.Email);
                com.Parameters.AddWithValue("@title", item.Title);
                com.Parameters.AddWithValue("@department", item.Department);
                com.Parameters.AddWithValue("@company", item.Company);
                com.Parameters.AddWithValue("@displayname", item.DisplayName);
                com.Parameters.AddWithValue("@mobile", item.Mobile);
                com.Parameters.AddWithValue("@oudept", oudept);
                com.ExecuteNonQuery();
                // One command is reused for every row, so its parameters are cleared after each
                // insert. Without this, the next insert would carry duplicate parameter names and
                // fail.
                com.Parameters.Clear();
            }
            con.Close();
            ADLogs.AddLogs("同步User成功", "");
            // This text is written straight into the response, ahead of the page's own markup.
            Response.Write("更新User完成");

        }

        /// <summary>
        /// 同步 ad中pc到本地  ad_pc
        /// </summary>
        public  void TongbuPC()
        {
            List<ADPCInfo> l = new List<ADPCInfo>();
            l = ADHelper.GetAllAdPcs();
            SqlConnection con = new SqlConnection(Helper.GetCon());
            SqlCommand com = new SqlCommand();
            com.Connection = con;
            com.CommandTimeout = 900;
            con.Open();
            // Same truncate-and-refill pattern as TongbuUser. DeletePC relies on this table
            // holding the complete computer list.
            com.CommandText = "truncate table ad_pcs";
            com.ExecuteNonQuery();
            string oudept = "";
            foreach (var item in l)
            {
                oudept = ADHelper.ParseOUFromDN(item.AdPath);
                com.CommandText = @"
            INSERT INTO ad_pcs(pcname,os,whencreated,lastlogon,adpath,oudept)
            values(@pcname,@os,@whencreated,@lastlogon,@adpath,@oudept) 
            ";
                com.Parameters.AddWithValue("@pcname", item.Pcname);
                com.Parameters.AddWithValue("@os", item.OS);
                com.Parameters.AddWithValue("@whencreated", item.whencreated);
                com.Parameters.AddWithValue("@lastlogon", item.Lastlogon);
                com.Parameters.AddWithValue("@adpath", item.AdPath);
                com.Parameters.AddWithValue("@oudept", oudept);
                com.ExecuteNonQuery();
                com.Parameters.Clear();
            }
            con.Close();
            ADLogs.AddLogs("同步PC成功", "");
        }

        public void ExeDept()
        {
            // Rebuilds the department list from the distinct non-empty Department values in
            // users_users. Both cache keys are then removed, so later reads of those keys cannot
            // return the list from before the rebuild.
            string sql = @"
            truncate table users_dept
            insert into users_dept(catname)
            select distinct Department from users_users where  Department!='' 
            ";
            DBHelper.Instance.ExeNonquery(sql);
            HttpContext.Current.Cache.Remove("deptstring");
            HttpContext.Current.Cache.Remove("dept");
        }

        public void DeleteUser()
        {
            // Removes local users whose username is not among the directory accounts just copied
            // into ad_users.
            string sql = "delete from users_users where username not in ( select username from ad_users) ";
            DBHelper.Instance.ExeNonquery(sql);
        }


        public void DeletePC()
        {
            // Removes assets whose name matches no pcname in the freshly copied ad_pcs table.
            string sql = "delete from helpdesk_asset where name not in ( select pcname from ad_pcs) ";
            DBHelper.Instance.ExeNonquery(sql);
        }
    }
}
