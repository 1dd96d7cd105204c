/*
 * Lists PC assets in a grid and lets the user delete checked rows or change their use status.
 * Page_Load fills the status and type drop-downs and preselects the type given in the query
 * string. Both batch buttons collect ids through GetIds, run one SQL statement over them, write a
 * log entry and rebind the grid.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;

using Helpdesk.BLL;
using DotNet.Utilities;
using DNHelper;



namespace Helpdesk.Helpdesk
{
public partial class Pc_listasset : System.Web.UI.Page
{
   

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            PCHelper.BindPcParam(ddl_usestatus,"usestatus");
            PCHelper.BindPcParam(ddl_types,"assettype");
          

            if (Request.QueryString["types"]!=null)
            {
                // Clearing the selection first avoids two selected items. If the query value is
                // not in the list, FindByValue returns null and the catch swallows the resulting
                // exception, leaving no item selected.
                ddl_types.SelectedIndex = -1;
                try
                {
                    ddl_types.Items.FindByValue(Request.QueryString["types"]).Selected = true;
                }
                catch { }
            }
        }

    }


    /// <summary>
    /// Deletes every checked asset in one statement.
    /// </summary>
    protected void btndelete_Click(object sender, EventArgs e)
    {
        string ids = GetIds();
        // An empty id list would produce "in()", which is invalid SQL, so nothing runs when no row
        // is checked.
        if (ids == "")
        {
            return;
        }
        else
        {
            string strsql = "";

            strsql = $"delete from helpdesk_pc_asset   where id in({ids})";
            DBHelper.Instance.ExeNonquery(strsql);
            // If the types query value is absent, the null concatenates as empty text in the log
            // title.
            HelpdeskHelper.InsertLog(Request.QueryString["types"] + " Deleted ", UserHelper.GetUserName  + "删除了ID为" + ids + " 的资材 ", "");
            // Rebinding reloads the grid from its data source so the deleted rows disappear.
            gv_list.DataBind();
        }

    }

    /// <summary>
    /// Builds a comma-separated id list from the checked boxes in the grid's current rows. For
    /// example, checked values 3 and 7 give "3,7". Each value passes through int.Parse, so only
    /// integers reach the string used in SQL, and a non-numeric value throws. Returns an empty
    /// string when nothing is checked.
    /// </summary>
    public string GetIds()
    {
        string ids = "";
        for (int i = 0; i < gv_list.Rows.Count; i++)
        {
            GridViewRow row = gv_list.Rows[i];
            HtmlInputCheckBox cb = (HtmlInputCheckBox)row.FindControl("CheckBox1");
            if (cb.Checked)
            {
                ids += int.Parse(cb.Value) + ",";
            }


        }
        if (ids.StartsWith(","))
        {
            ids = ids.Substring(1, ids.Length - 1);
        }
        // Removes the trailing comma the loop leaves, turning "3,7," into "3,7".
        if (ids.EndsWith(","))
        {
            ids = ids.Substring(0, ids.Length - 1);
        }

        return ids;
    }

    /// <summary>
    /// Replaces the text of the sixth column (Cells[5]) with the display form of usestatus from
    /// PCHelper.GetUseStatus. The index must match the grid's column layout.
    /// </summary>
    protected void gv_list_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            DataRowView row = e.Row.DataItem as DataRowView;
            e.Row.Cells[5].Text = PCHelper.GetUseStatus(row["usestatus"]);

        }

    }
    protected void Button1_Click(object sender, EventArgs e)
    {
        

    }
    protected void btn_status_Click(object sender, EventArgs e)
    {
        // Quotes are doubled because the value is placed inside a single-quoted SQL literal below.
        string usestatus = this.ddl_usestatus.SelectedItem.Value.Replace("'", "''");

        string ids = GetIds();

        // Same empty-list guard as the delete handler; "in()" would not be valid SQL.
        if (ids == "")
        {
            return;
        }
        else
        {
            string strsql = "";

            strsql = $@" update helpdesk_pc_asset set  usestatus='{usestatus}'       where id in({ids})";
            DBHelper.Instance.ExeNonquery(strsql);
            HelpdeskHelper.InsertLog(Request.QueryString["types"] + " Status Change ", UserHelper.GetUserName + "更新了ID为" + ids + " 的资材状态 ", "");
            // Rebind so the grid shows the new status values.
            gv_list.DataBind();
        }
    }
}
}
