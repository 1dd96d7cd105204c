/*
 * Lists announcements in a grid with a dynamic filter, sorting and paging, and lets permitted
 * users add or bulk-delete them. Page_Load checks login and role access, then rebuilds the filter
 * controls on every request, while one-time grid setup runs only on the first load. Filtering and
 * sorting rebind the grid; deletion walks the checked rows and then reloads the page.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class AnnouncementList : BasePage 
{
    protected void ButtonFilter_Click(Object sender, EventArgs e)
    {
        GridView1.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect ends the response by default, so the role check below never runs for
        // anonymous users.
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // The same access check is reused later with a different last argument to decide whether
        // Insert and Delete are visible; here it gates the whole page.
        if (!CRoles.ValidateAccess((int)Session["RoleID"], 0, 22, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        // Filter columns and the filter button handler are added on every request, postbacks
        // included, because dynamically created controls must be rebuilt for their click events to
        // fire.
        ListFilter.AddColumn(Resources.Resource.Date, "ANNOUNCEMENT_DATE", (int)GLOBAL.DATES);
        ListFilter.AddColumn(Resources.Resource.Number, "ANNOUNCEMENT_NAME", (int)GLOBAL.TEXT);
        ListFilter.AddColumn(Resources.Resource.Description, "ANNOUNCEMENT_DESCRIPTION", (int)GLOBAL.TEXT);
        ListFilter.AddColumn(Resources.Resource.Type, "TItemType", (int)GLOBAL.VT_ITEMTYPE);
        ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", (int)GLOBAL.VT_ITEMCATEGORY);               
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "ANNOUNCEMENT_ORGUNIT_ID", (int)GLOBAL.IDS_ORGUNITS);
        ListFilter.CreateControls(Master, this, "FilterAnnouncement", (int)ImportData.CSearchOptions.OPERATORS1);

        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(SITEMAP.ANNOUNCEMENTS);
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper((GridView) GridView1);

            Button_Insert.Visible = CRoles.ValidateAccess((int)Session["RoleID"], 0, 22, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess((int)Session["RoleID"], 0, 22, 0, 4);

            GridView1.Columns[0].Visible = CRoles.ValidateAccess((int)Session["RoleID"], 0, 22, 0, 4);
            GLOBAL.LoadSortOrder((GridView)GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll((GridView)GridView1);
            GLOBAL.AddTotal((GridView)GridView1, "TAnnouncement");
        }
    }
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The chosen sort is stored under the page's type name, the same key LoadSortOrder reads
        // on first load.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("AnnouncementPage.aspx");
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        int ctr;
        GridViewRow row;

        // DataKeys is indexed like Rows, so the key at ctr belongs to the checked row; only rows
        // on the current grid page are visited.
        for (ctr = 0; ctr < GridView1.Rows.Count; ctr++)
        {
            row = (GridViewRow)GridView1.Rows[ctr];
            bool ret = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (ret == true)
            {
                int svc = int.Parse(GridView1.DataKeys[ctr].Value.ToString());
                GLOBAL.DeleteAnnouncement(svc);                
            }
        }
        // Redirecting after the deletes reloads the list from scratch rather than re-rendering the
        // postback.
        Response.Redirect("AnnouncementList.aspx");
    }


    protected void GridView1_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            CheckBox chk = (CheckBox)e.Row.FindControl("chkSelect");
            chk.Attributes.Add("onClick", "ColorRow(this)");
        }
    }

}
