/*
 * Picker popup that fills a mover control with people and returns the selection to the opener
 * window. SearchAD fills the left list from directory accounts when Helper.IsUseAd is set, and
 * from the user table otherwise. Each item's text is the user name and its value is display name
 * and email joined by "$". Button1_Click builds "text$value" from the right list and emits a
 * startup script that calls window.opener.SetValue and then closes the popup.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Web;
using System.Web.Caching;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Book.Book
{
    public partial class Popup : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // On the first request the left list is filled with an empty search string, which is
            // passed straight to the directory or user query.
            if (!IsPostBack)
            {
                this.BhMover1.LeftItems.Clear();
                this.SearchAD(string.Empty);
            }
        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            this.BhMover1.LeftItems.Clear();
            string tovalue = "";
            foreach (ListItem item in BhMover1.RightItems)
            {
                tovalue = item.Text + "$" + item.Value;
            }
            // JavaScriptStringEncode escapes quotes and backslashes, so the value cannot end the
            // single-quoted JavaScript literal early.
            string script = "<script language=javascript>window.opener.SetValue('" + HttpUtility.JavaScriptStringEncode(tovalue) + "');window.close();</script>";
            this.Page.RegisterStartupScript("returnvalue", script);
        }

        protected void Search_Click(object sender, EventArgs e)
        {
            // The left list is cleared before each search, so results replace earlier ones rather
            // than piling up.
            this.BhMover1.LeftItems.Clear();
            this.SearchAD(this.txtAD.Text);
        }

        private void SearchAD(string search)
        {
            string key = "searc_" + search;

            if (Helper.IsUseAd)
            {
                List<ADUserInfo> list = ADHelper.SearchAdUsers(search);
                foreach (ADUserInfo ia in list)
                {
                    // Example: a user "jdoe" shown as "J Doe" with mail j@x gives an item with
                    // text "jdoe" and value "J Doe$j@x".
                    this.BhMover1.LeftItems.Add(new ListItem(ia.Username, ia.DisplayName + "$" + ia.Email));
                }
                this.BhMover1.DataBind();
            }
            else
            {
                DataSet ds = UsersHelper.GetAllUsers(search);
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    this.BhMover1.LeftItems.Add(new ListItem(dr["Username"].ToString(), dr["DisplayName"].ToString() + "$" + dr["email"].ToString()));
                }
            }



        }


    }
}
