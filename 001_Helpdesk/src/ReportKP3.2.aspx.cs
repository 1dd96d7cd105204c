/*
 * Builds a report page: it titles the header from global resources, optionally resets grid
 * sorting, and adds a default "All" user filter on first load; before rendering, the grid's header
 * and footer rows become thead and tfoot sections.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class ReportKP3 : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        ListHeader1.Title = (string)GetGlobalResourceObject("Resource", "ReportKP3");
        ListHeader1.HelpLink = "../help.aspx?menu=report&subid=reportk3";
        // Any value of the "clear" parameter turns off sorting and view state and forces ascending
        // order by DATUM1.
        if (Request.QueryString["clear"] != null)
        {
            GridView1.AllowSorting = false;
            GridView1.EnableViewState = false;
            GridView1.Sort("DATUM1", SortDirection.Ascending);
        }
        if (!Page.IsPostBack)
        {
            UserList.ClearSelection();
            // The "All" item, with value "-1", goes first and is selected, making it the default
            // filter.
            UserList.Items.Insert(0, new ListItem((string)GetGlobalResourceObject("Resource", "All"), "-1"));
            UserList.SelectedIndex = 0;
        }
        LogClass Log = new LogClass();
    }

    protected void GridView1_PreRender(object sender, EventArgs e)
    {
        // The table sections are set only when the grid has data rows.
        if (GridView1.Rows.Count > 0)
        {
            GridView1.UseAccessibleHeader = true;
            GridView1.HeaderRow.TableSection = TableRowSection.TableHeader;
            GridView1.FooterRow.TableSection = TableRowSection.TableFooter;
        }
    }
}
