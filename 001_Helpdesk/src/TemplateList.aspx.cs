/*
 * Lists templates in a grid and lets the user insert, delete or copy them. Page_Load redirects
 * users who are not signed in or lack page access. On the first request it sets control visibility
 * from further CRoles checks and prepares paging, sorting, check-all, totals and the org unit
 * dropdown. Delete and copy both walk the grid rows, act on each checked row by its data key, then
 * redirect here so the grid reloads.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.SessionState; 
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class TemplateList : BasePage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
            Response.Redirect("LoginPage.aspx");
        // Every ValidateAccess call here differs only in its last argument: 1 gates the page,
        // while 2, 4 and 8 below gate insert, delete and the update panels.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, 1))
            Response.Redirect("Default.aspx");
    
        // Setup runs only on the first request; postbacks keep the settings made here.
        if (!this.IsPostBack)
        {
            ((Label)this.ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(42);
            this.Button_Delete.Attributes.Add("onclick", "return confirmmsg();");   //confirm delete message
            this.PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, 8);
            this.PanelUpdate.Visible = this.PanelUpdate0.Visible;
            this.Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, 2);  //insert
            this.Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, 4);  //delete
            // The checkbox column shows only with delete rights, so without them neither delete
            // nor copy can select rows.
            this.GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, 4);
            this.GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(this.GridView1);
            GLOBAL.LoadSortOrder(this.GridView1, this.Page.GetType().Name); //sorting
            GLOBAL.AddCheckAll(this.GridView1); //add check all
            GLOBAL.AddTotal(this.GridView1, "TTemplate");
            this.OrgUnitList.DataValueField = "ORGUNIT_ID";
            this.OrgUnitList.DataTextField = "ORGUNIT_NAME";
            this.OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            this.OrgUnitList.DataBind();
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // Stores the sort under the page's type name, the key LoadSortOrder reads on first load,
        // then rebinds.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, Convert.ToString(e.SortDirection));
        this.GridView1.DataBind();
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("TemplatePage.aspx");
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        int rowIndex = 0;
        //delete selected
        while (rowIndex < this.GridView1.Rows.Count)
        {
            GridViewRow row = this.GridView1.Rows[rowIndex];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                // DataKeys is indexed like Rows, so rowIndex gives this row's template id.
                int KeyValue = int.Parse(GridView1.DataKeys[rowIndex].Value.ToString());
                GLOBAL.DeleteTemplate(KeyValue);
            }

            rowIndex = rowIndex + 1;
        }
        Response.Redirect("TemplateList.aspx");
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void Button_InsertCopy_Click(object sender, EventArgs e)
    {
        int rowIndex = 0;
        //copy selected
        while (rowIndex < this.GridView1.Rows.Count)
        {
            GridViewRow row = this.GridView1.Rows[rowIndex];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int KeyValue = int.Parse(GridView1.DataKeys[rowIndex].Value.ToString());
                // By default the column name itself goes into the insert, so the copy keeps the
                // source's org unit. A checked box with a numeric selection puts that id in
                // instead, and a non-numeric one falls back to the default.
                string insertOrgUnit = "TEMPLATE_ORGUNIT_ID";
                if (this.CheckBox_OrgUnitList.Checked)
                {
                    int orgUnitId;
                    if (int.TryParse(this.OrgUnitList.SelectedValue, out orgUnitId))
                        insertOrgUnit = orgUnitId.ToString();
                }
                // Each copy takes the current highest id plus one and a Copy_ name prefix. Rows
                // are inserted one at a time, so with MAX 10, copying ids 3 and 5 creates 11 and
                // 12.
                GLOBAL.SqlExecute("insert into TTemplate select (select MAX(TEMPLATE_ID) + 1 from TTemplate), 'Copy_' + TEMPLATE_NAME, TEMPLATE_DESCRIPTION, TEMPLATE_SUBJECT, TEMPLATE_BODY, TEMPLATE_NATIVEID, " + insertOrgUnit + ", TEMPLATE_FLAGS from TTemplate where TEMPLATE_ID = " + KeyValue);
            }

            rowIndex = rowIndex + 1;
        }
        Response.Redirect("TemplateList.aspx");
    }
}
