/*
 * Shows a report grid limited to the names picked in a multi-select list. Page_Load sends
 * anonymous users to the login page and users failing the role check to the default page. It fills
 * both name lists on the first request and rebinds the grid on postbacks.
 * ObjectDataSource1_Selecting joins the picked names into one OR condition passed as the only
 * parameter, and export rebinds the grid with all rows on one page.
 */
using System;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.SessionState;




public class ReportKP2 : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected DropDownList AktivumList;
    protected ListBox AktivumList2;
    protected Button Button_OK;
    protected Button Button_Export;
    protected ObjectDataSource ObjectDataSource1;
    protected GridView GridView1;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Redirect without a second argument ends the response, so the role check below never runs
        // for anonymous users.
        if (!User.Identity.IsAuthenticated) Response.Redirect("LoginPage.aspx");
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 1102, 0, 1)) Response.Redirect("Default.aspx");

        if (!IsPostBack)
        {
            Label L1 = (Label)ListHeader1.FindControl("Title");
            L1.Text = GLOBAL.GetSiteMapLabel(1102);

            GridView1.PageSize = CSettings.GetNumber("PageSize");

            AktivumList.DataValueField = "NAME";
            AktivumList.DataTextField = "NAME";
            AktivumList.DataSource = GLOBAL.KP_GetAktivumList();
            AktivumList.DataBind();
            // A blank first item with value 0 is put in front of the bound names and selected
            // below.
            AktivumList.Items.Insert(0, "");
            AktivumList.Items[0].Value = "0";

            AktivumList.SelectedIndex = 0;
            AktivumList.Style["Width"] = System.Configuration.ConfigurationManager.AppSettings["QuameNo_Width3"].ToString() + "px";
            
            AktivumList2.DataValueField = "NAME";
            AktivumList2.DataTextField = "NAME";
            AktivumList2.DataSource = GLOBAL.KP_GetAktivumList();
            AktivumList2.DataBind();
            AktivumList2.Style["Width"] = System.Configuration.ConfigurationManager.AppSettings["QuameNo_Width3"].ToString() + "px";
        }
        else
        {
            GridView1.DataBind();
        }
    }

    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return (System.Web.Profile.DefaultProfile)Context.Profile;
        }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)Context.ApplicationInstance;
        }
    }

    protected string GetYesNoString(object o)
    {
        if (o != DBNull.Value)
        {
            if (Convert.ToInt32(o) > 0)
            {
                return "Ano";
            }
            else
            {
                return "Ne";
            }
        }
        else
        {
            return "";
        }
    }


    protected void Button_OK_Click(object sender, EventArgs e)
    {
    }

    protected void Button_Export_Click(object sender, EventArgs e)
    {
        // A page size of 1,000,000 puts every row up to that count on one page, so the export
        // holds all results rather than only the current page.
        GridView1.PageSize = 1000000;
        GridView1.DataBind();

        GridView1.GridLines = GridLines.Both;
        GridViewExportUtil.Export("export.xls", GridView1); 
    }

    protected void ObjectDataSource1_Selecting(object sender, ObjectDataSourceSelectingEventArgs e)
    {
        string sWhere = "";
        string sDelka = "";
        foreach (ListItem item2 in AktivumList2.Items)
        {
            if (item2.Selected)
            {
                // Each single quote is doubled so a name stays inside its literal; picking A and B
                // yields a1.ATTRIBUTE_STRING = 'A' or a1.ATTRIBUTE_STRING = 'B'.
                sWhere += sDelka + " a1.ATTRIBUTE_STRING = '" + item2.Value.ToString().Replace("'", "''") + "'";
                sDelka = " or ";
            }
        }

        if (sWhere.Length == 0)
        {
            // With nothing picked, the condition matches only rows whose attribute is empty, not
            // every row.
            sWhere = " a1.ATTRIBUTE_STRING = ''";
        }

        // Clearing first leaves sWhere as the only parameter passed to the select method.
        e.InputParameters.Clear();
        e.InputParameters["sWhere"] = sWhere;
    }
}
