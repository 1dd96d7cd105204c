/*
 * Code-behind for the confirmation-definition grid. Delete Selected walks the checked rows and
 * deletes a definition only when neither of its units has history; otherwise it reports the
 * refusal in Label1. The other handlers tag row checkboxes, show a row total in the footer, and
 * clear the select-all box when the user sorts.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class ConfirmDefList : System.Web.UI.Page
{
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // No ID is passed here, unlike the row edit button, which appends ?ID= and the row key.
        Response.Redirect("ConfirmDefPage.aspx");
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
       
            int iDefaultUnit;
            int iPaidUnit;
            int no;
            for (int i = 0; i < GridView1.Rows.Count; ++i)
            {
                if (((CheckBox)GridView1.Rows[i].FindControl("chkSelect")).Checked)
                {
                    // DataKeys is indexed like Rows, so i yields this row's CONFIRMDEF_ID.
                    int iID = Convert.ToInt32(GridView1.DataKeys[i].Value);
                    DataTable PackDS = GLOBAL.GetConfirmDef(iID);

                    try
                    {
                        //Check Unit
                        iDefaultUnit = Convert.ToInt32(PackDS.Rows[0]["CONFIRMDEF_DEFAULT_UNIT_ID"]);
                        iPaidUnit = Convert.ToInt32(PackDS.Rows[0]["CONFIRMDEF_PAID_UNIT_ID"]);
                        // For example, 2 histories on the default unit and 0 on the paid unit give
                        // no = 2, so the delete is refused.
                        no = GLOBAL.GetHistoriesByUnit(iDefaultUnit) + GLOBAL.GetHistoriesByUnit(iPaidUnit);
                        if (no > 0)
                        {
                            Label1.Visible = true;
                            Label1.Text = String.Format(Resources.Resource.CanNotDeleteConfirmDef, iID, no);

                        }
                        else
                        {
                          
                            GLOBAL.DeleteConfirmDef(iID);
                            // Label1 reflects only the last checked row handled, so a later
                            // success hides an earlier refusal.
                            Label1.Visible = false;

                        }
                    }
                    catch (Exception ex)
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.CanNotDelete;
                    }

                }
            }
            // Rebinding reloads the grid so deleted rows drop out.
            GridView1.DataBind();
            // Reset chkSelectAll
            ((CheckBox)GridView1.HeaderRow.FindControl("chkSelectAll")).Checked = false;

        
    }
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            int iRow = e.Row.RowIndex;
            // For example, key 7 gives the checkbox an ID attribute of "confirmdef_ID_7".
            string sItemType = ((CheckBox)e.Row.FindControl("chkSelect")).Attributes["ID"] = "confirmdef_ID_" + GridView1.DataKeys[iRow].Value;
            
        }
    }
    protected void GridView1_DataBound(Object sender, EventArgs e)
    {
        ((Label)GridView1.FooterRow.FindControl("LabelTotal")).Text =
        Resources.Resource.Total + " : " + GridView1.Rows.Count;
    }
    protected void GridView1_Sorting(Object sender, EventArgs e)
    {
        // Reset chkSelectAll (ignore all selections if user sort again)
        ((CheckBox)GridView1.HeaderRow.FindControl("chkSelectAll")).Checked = false;
    }
}
