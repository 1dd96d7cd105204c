/*
 * Code-behind for a template grid whose markup binds it to GLOBAL.GetTemplateList. On first load
 * it sends users without a login cookie to Login.aspx (unless security mode is private) and fills
 * the org-unit dropdown. Footer totals and sorting go through ListSort. The checked rows drive two
 * bulk actions, delete and copy to the chosen org unit, and each action rebinds the data source
 * and then adjusts the page index.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Xml.XPath;
using System.Xml.Xsl;
using System.Web.UI.DataVisualization.Charting;
using System.Net.Mail;
using System.DirectoryServices;



public partial class TemplateList : System.Web.UI.Page
{
    #region Event Handling

    void Page_Load(Object sender, EventArgs e)
    {
        // The dropdown is bound only on the first request; rebinding on postback would reset the
        // selection that the copy handler reads.
        if (!IsPostBack)
        {
            if (!GLOBAL.IsSecurityMODEprivate)
            {
                string sName = "";
                if (!HTTP.GetCookieName(ref sName)) FORM.LOGIN(this.ResolveClientUrl("~/Login.aspx"));
            }

            System.Data.DataTable dtb = null;
            int iOrganizationID = GLOBAL.GetCurrentUserOrganizationID();
            dtb = GLOBAL.GetOrgUnitList(iOrganizationID, true);

            OrgUnitList.DataSource = dtb;
            OrgUnitList.DataValueField = "ID";
            OrgUnitList.DataTextField = "NAME";
            OrgUnitList.DataBind();

            // The "(NONE)" entry is appended after DataBind, so it comes last, and choosing it
            // passes 0 to CopyTemplate.
            OrgUnitList.Items.Add(new ListItem("(" + Convert.ToString(GetGlobalResourceObject("Resource", "NONE")) + ")", "0"));

            OrgUnitList.Visible = true;
        }
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.Footer)
        {
            // LabelTotal sits in the select column's footer template, so it is filled only when
            // the footer row binds.
            LabelTotal.Text = ListSort.GetPagingResults(GridView1, ObjectDataSource1);
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        ListSort.Sorting(GridView1, e.SortExpression);
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            if (((CheckBox)this.GridView1.Rows[i].FindControl("chkSelect")).Checked)
            {
                // DataKeys and Rows both cover the current page only, so index i refers to the
                // same row in each; the cast assumes TEMPLATE_ID arrives boxed as int.
                int ID = (int)GridView1.DataKeys[i].Value;
                GLOBAL.DeleteTemplate(ID);
            }
        }

        // SYNCHRONIZE OBJECTDATASOURCE
        ObjectDataSource1.DataBind();

        // PAGE IS CHANGED !!! //
        GridView1.PageIndex = ((GridView1.Rows.Count == 0 && GridView1.PageIndex > 0) ? GridView1.PageIndex - 1 : GridView1.PageIndex);
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // ID 0 goes to TemplatePage.aspx, while each row's edit button passes that row's
        // TEMPLATE_ID.
        Response.Redirect("TemplatePage.aspx?ID=0");
    }

    protected void Button_InsertCopy_Click(object sender, EventArgs e)
    {
        int templateID;
        object keyvalue;
        for (int i = 0; i < this.GridView1.Rows.Count; i++)
        {
            if (((CheckBox)this.GridView1.Rows[i].FindControl("chkSelect")).Checked)
            {
                keyvalue = this.GridView1.DataKeys[i].Value;
                // Unlike delete, the key is parsed from its string form, so a non-integer key is
                // skipped instead of throwing.
                if (int.TryParse(keyvalue.ToString(), out templateID) == true)
                {
                    GLOBAL.CopyTemplate(templateID, Convert.ToInt32(OrgUnitList.SelectedValue));
                }
            }
        }

        // SYNCHRONIZE OBJECTDATASOURCE
        ObjectDataSource1.DataBind();

        // PAGE IS CHANGED !!! //
        GridView1.PageIndex = ((GridView1.Rows.Count == 0 && GridView1.PageIndex > 0) ? GridView1.PageIndex - 1 : GridView1.PageIndex);
    }
    #endregion
    
}
