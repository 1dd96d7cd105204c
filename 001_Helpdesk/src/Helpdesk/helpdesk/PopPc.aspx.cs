/*
 * A PC picker popup. It fills the left list of the BhMover1 mover control with PCs from
 * helpdesk_pc, optionally filtered by the search box. Button1 sends the chosen entry's packed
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
public partial class PopPc : System.Web.UI.Page
{
   


   
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            // LeftItems is cleared before every fill so a new search replaces the list instead of
            // appending to it.
            BhMover1.LeftItems.Clear();
            SearchPC(string.Empty);
        }
    }

    protected void Button1_Click(object sender, EventArgs e)
    {
        BhMover1.LeftItems.Clear();

        string tags = "";
        foreach (ListItem item in BhMover1.RightItems)
        {
            // Each pass overwrites tags, so only the last item in the right list is sent; with no
            // items, an empty string is sent.
            tags = item.Value;
        }


        // JavaScriptStringEncode escapes the value so it fits inside the single-quoted JavaScript
        // literal of the startup script.
        string sScript = "<script language=javascript>window.opener.SetOpValue('" + HttpUtility.JavaScriptStringEncode(tags) + "');window.close();</script>";
        this.Page.RegisterStartupScript("returnvalue", sScript);
    }

    protected void Search_Click(object sender, EventArgs e)
    {
        BhMover1.LeftItems.Clear();
        SearchPC(txtAD.Text);
    }

    private void SearchPC(string search)
    {
        string strsql = " select pcname,assettag,mainboardserialno,mainboardmanufacture,os,Serial from helpdesk_pc ";

        if (search != "")
        {
            // Matches the text anywhere in pcname and assettag joined together, with quotes
            // doubled for the SQL literal. An empty search adds no condition and lists every PC.
            strsql += " where pcname+assettag like '%" + search.Replace("'", "''") + "%'";
        }
        DataSet ds = DBHelper.Instance.ExeDataSet(strsql);

        foreach (DataRow row in ds.Tables[0].Rows)
        {

            // The item text shows the tag and PC name. The value packs six fields joined by '$':
            // assettag, serial, os, pcname, mainboard serial and manufacturer. Whatever reads it
            // has to split in that order.
            BhMover1.LeftItems.Add(new ListItem(row["assettag"] + " (" + row["pcname"] + ")", row["assettag"] + "$" + row["serial"].ToString() + "$" + row["os"].ToString() + "$" + row["pcname"].ToString() + "$" + row["mainboardserialno"].ToString() + "$" + row["mainboardmanufacture"].ToString()));
        }
    }
}
}
