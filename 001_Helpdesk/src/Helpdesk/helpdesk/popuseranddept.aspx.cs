/*
 * A user picker popup. It fills the left list of the BhMover1 mover control with users from
 * users_users, optionally filtered by the search box. Button1 sends the chosen entry's packed
 * value to the opener window's SetOpValue function and closes the popup.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using DotNet.Utilities;

using DNHelper;
using MoverControl;

namespace Helpdesk.Helpdesk
{
public partial class popuseranddept : System.Web.UI.Page
{
   

   
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            // LeftItems is cleared before each fill so results replace the list instead of being
            // appended.
            BhMover1.LeftItems.Clear();
            BindUser("");
       
        }
    }

    protected void Button1_Click(object sender, EventArgs e)
    {
        BhMover1.LeftItems.Clear();
    
        string tags = "";
        foreach (ListItem item in BhMover1.RightItems)
        {
            // Each pass overwrites tags, so only the last item in the right list is returned; an
            // empty right list sends an empty string.
            tags = item.Value;
        }


        // JavaScriptStringEncode escapes the value so it stays inside the single-quoted JavaScript
        // literal.
        string sScript = "<script language=javascript>window.opener.SetOpValue('" + HttpUtility.JavaScriptStringEncode(tags) + "');window.close();</script>";
        this.Page.RegisterStartupScript("returnvalue", sScript);
    }

    protected void Search_Click(object sender, EventArgs e)
    {
        BhMover1.LeftItems.Clear();
        BindUser(txtAD.Text);
    }


    public void BindUser(string search)
    {
        string strsql = " select username,department,tel,email from users_users ";

        if (search != "")
        {
            // Matches the text anywhere in username and displayname joined together, with quotes
            // doubled. An empty search lists every user.
            strsql += " where username+displayname like '%" + search.Replace("'", "''") + "%'";
        }
        DataSet ds = DBHelper.Instance.ExeDataSet(strsql);

        foreach (DataRow row in ds.Tables[0].Rows)
        {

            // The value packs four fields joined by '$': username, department, tel and email, in
            // that order for whatever splits it.
            BhMover1.LeftItems.Add(new ListItem(row["username"] + " (" + row["department"] + ")", row["username"] + "$" + row["department"].ToString()+"$"+row["tel"].ToString()+"$"+ row["email"].ToString()));
        }
    }
}
}
