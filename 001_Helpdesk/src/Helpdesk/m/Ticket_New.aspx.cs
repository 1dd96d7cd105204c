/*
 * Prepares the mobile new-ticket form. Users with no positive id are sent to login. On first load
 * it fills contact fields from the user's record and records platform, browser and client-address
 * details. It also pre-fills computer fields from an asset assigned to the user. uid and username
 * are set on every load and are read by InitUser and GetPcInfo.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using helpdesk.BLL;
using System.Data.SqlClient;

namespace helpdesk.m
{
    public partial class Ticket_New : System.Web.UI.Page
    {
        protected TextBox txt_title;
        protected RequiredFieldValidator RequiredFieldValidator2;
        protected DropDownList ddl_priority;
        protected TextBox txt_contents;
        protected RequiredFieldValidator RequiredFieldValidator1;
        protected TextBox txt_contactname;
        protected TextBox txt_contactdept;
        protected TextBox txt_contacttel;
        protected PlaceHolder ph_email;
        protected TextBox txt_contactemail;
        protected TextBox assettag;
        protected TextBox serial;
        protected TextBox os;
        protected TextBox pcname;
        protected TextBox txt_mainboardserialno;
        protected TextBox txt_mainboardmanufacturer;
        protected TextBox ip;
        protected TextBox bit32;
        protected TextBox usercheck;
        protected TextBox ie;
        public string op = "add";
        public int uid = 0;
        public string username = "";
        protected TextBox txt_domain;


        protected void Page_Load(object sender, EventArgs e)
        {
            this.uid = UserHelper.GetUserId;
            this.username = UserHelper.GetUserName;
            // A non-positive user id is taken to mean nobody is signed in.
            if (uid <= 0)
            {
                Response.Redirect("login.aspx");
            }
            if (!this.Page.IsPostBack)
            {
                InitUser();
                SystemCheck();
                GetPcInfo();   

            }
        }

        public void InitUser()
        {
            // Only the first returned row is used; with no rows every contact field keeps its
            // markup default.
            var dt = UsersHelper.GetUserInfoById(uid);
            if (dt.Rows.Count > 0)
            {

                System.Data.DataRow row = dt.Rows[0];
                this.txt_contacttel.Text = row["tel"].ToString();
                this.txt_contactname.Text = row["displayname"].ToString();
                this.txt_contactdept.Text = row["department"].ToString();
                this.txt_contactemail.Text = row["email"].ToString();
                //是否为域
                if (Helper.IsUseAd)
                {
                    this.txt_domain.Visible = true;
                    // Text before the first backslash of the stored username, e.g. "DOMAIN\name"
                    // gives "DOMAIN"; a name without a backslash is returned whole.
                    txt_domain.Text = row["username"].ToString().Split('\\')[0];
                }
            }

        }
        public void SystemCheck()
        {
            //os
            os.Text = Request.Browser.Platform;
            // Client address is chosen in order: the Via header if present, else X-Forwarded-For,
            // else the connection's REMOTE_ADDR.
            if (!string.IsNullOrEmpty(Request.ServerVariables["HTTP_VIA"])) ip.Text = Request.ServerVariables["HTTP_VIA"];
            else
            {
                if (!string.IsNullOrEmpty(Request.ServerVariables["HTTP_X_FORWARDED_FOR"])) ip.Text = Request.ServerVariables["HTTP_X_FORWARDED_FOR"];
                else ip.Text = this.Context.Request.ServerVariables["REMOTE_ADDR"].ToString();
            }

            // The browser's Win32 capability flag is shown as a yes/no word.
            bit32.Text = Request.Browser.Win32 ? "是" : "否";
            usercheck.Text = UserHelper.GetUserName;
            ie.Text = Request.Browser.Browser + Request.Browser.Version;
        }

        public void GetPcInfo()
        {
            // top 1 without an order by means that when several assets share this enduser, which
            // one fills the form is not fixed. The serial column is read under two aliases.
            SqlDataReader slr1 = DBHelper.Instance.ExeDataReader(" select top 1  name pcname, code assettag,serial mainboardserialno, maker mainboardmanufacture,serial from helpdesk_asset where enduser='"+(username ?? "").Replace("'", "''")+"'  ");
            // Read runs before HasRows is checked; with no matching asset the fields stay as in
            // markup and the reader is still closed.
            slr1.Read();
            if (slr1.HasRows)
            {
                pcname.Text = slr1["pcname"].ToString();
                assettag.Text = slr1["assettag"].ToString();
                serial.Text = slr1["serial"].ToString();
                txt_mainboardserialno.Text = slr1["mainboardserialno"].ToString();
                txt_mainboardmanufacturer.Text = slr1["mainboardmanufacture"].ToString();
            }
            slr1.Close();
        }
    }
}
