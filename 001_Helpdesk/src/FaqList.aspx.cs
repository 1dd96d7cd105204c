/*
 * Lists FAQ entries in a paged, sortable grid with a filter bar, for signed-in users whose role
 * passes the FAQ access check. Page_Load sets up the filter columns on every request. On the first
 * request only, it also sets the title, page size and saved sort order, and decides which insert
 * and delete controls the role may see. Deletion acts on the rows whose chkSelect box is ticked,
 * takes each FAQ id from the grid's DataKeys, and then redirects to reload the list.
 */
using System;
using System.Data;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Security;
using System.Web.Profile;

public class FaqList : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected ASP.listfilter_ascx ListFilter;
    protected ObjectDataSource ObjectDataSource1;
    protected GridView GridView1;
    protected Button Button_Insert;
    protected Button Button_Delete;

    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView1.DataBind();
    }    
 
    new protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect with one argument ends the request, so a user who isn't logged in, or
        // whose role fails the check with last argument 1, never reaches the setup below.
        if (!User.Identity.IsAuthenticated == true)
        {
            Response.Redirect("LoginPage.aspx");
        }

        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.FAQ, 0, 1) == false)
        {
            Response.Redirect("Default.aspx");
        }

        // These columns and the filter button's Click handler are added on every request,
        // postbacks included, because a handler attached with += belongs to one page instance
        // only.
        ListFilter.AddColumn(Resources.Resource.Number, "FAQ_NUMBER", COLUMN_TYPES.COLUMN_TYPE_TEXT);
        ListFilter.AddColumn(Resources.Resource.Symptoms, "FAQ_SYMPTOMS", COLUMN_TYPES.COLUMN_TYPE_TEXT);        
        ListFilter.AddColumn(Resources.Resource.Keywords, "FAQ_KEYWORDS", COLUMN_TYPES.COLUMN_TYPE_TEXT);           
        ListFilter.AddColumn(Resources.Resource.MoreInformation, "FAQ_MOREINFORMATION", COLUMN_TYPES.COLUMN_TYPE_TEXT);           
        ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", COLUMN_TYPES.COLUMN_TYPE_COMBO);           
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "FAQ_ORGUNIT_ID", COLUMN_TYPES.COLUMN_TYPE_ORGUNIT);
        ListFilter.CreateControls(this.Master, this, "FilterFaq", (int)COMMENTENTITYTYPE_FLAG.CCommentTypes.FAQ);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);
        
        if (!IsPostBack)
        {          
            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.FAQs;

            // Last argument 2 gates the insert button and 4 the delete button; the checkbox column
            // 0 is hidden together with delete.
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.FAQ, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.FAQ, 0, 4);
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.FAQ, 0, 4);

            // If confirmmsg() returns false, the onclick returns false and the browser drops the
            // postback.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);

            // The key is the page type name, the same key GridView1_Sorting saves under.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TFaq");
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }   

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("FaqPage.aspx");
    }

    /// <summary>
    /// Rows and DataKeys share indexes on the current page, so DataKeys[n] is the id shown in row
    /// n; the redirect afterwards rebinds the list from the database.
    /// </summary>
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {                     
            GridViewRow r = GridView1.Rows[n];

            CheckBox c = (CheckBox)r.FindControl("chkSelect");

            bool bChecked = c.Checked;
                
            if (bChecked == true)
            {
                int nID = int.Parse(GridView1.DataKeys[n].Value.ToString());

                GLOBAL.DeleteFaq(nID);
            }
        }
        
        Response.Redirect("FaqList.aspx");
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            CheckBox c = (CheckBox)e.Row.FindControl("chkSelect");
            c.Attributes.Add("onClick", "ColorRow(this)");
        }
    }
}
