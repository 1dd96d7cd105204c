/*
 * Serves a report page open only to authenticated users whose session role passes
 * CRoles.ValidateAccess. The first load fills the role list box and sets list widths from app
 * settings, and postbacks rebind the grid. Before each select, the selected roles are turned into
 * an OR'ed condition passed as sWhere. Export binds all rows onto one page and writes the grid
 * out.
 */
using System;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class ReportKP1 : BasePage
{
  protected void Page_Load(object sender, EventArgs e)
  {
    if (!User.Identity.IsAuthenticated)
    {  
      Response.Redirect("LoginPage.aspx");
    }
    
    if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 1101, 0, 1))
    {  
      Response.Redirect("Default.aspx");
    }
    
    if (!IsPostBack)
    {
      ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(1101);
      GridView1.PageSize = CSettings.GetNumber("PageSize");

      SystemList.Style["Width"] = System.Configuration.ConfigurationManager.AppSettings["KomercPoj_Width1"].ToString() + "px";
      RoleList.Style["Width"] = System.Configuration.ConfigurationManager.AppSettings["KomercPoj_Width2"].ToString() + "px";

      RoleList2.DataTextField = "NAME"; 
      RoleList2.DataValueField = "NAME"; 
      RoleList2.DataSource = GLOBAL.KP_GetRoleList();
      RoleList2.DataBind();

      RoleList2.Style["Width"] = System.Configuration.ConfigurationManager.AppSettings["KomercPoj_Width3"].ToString() + "px";
    }
    else
    {
      GridView1.DataBind();
    }  
  }

  protected string GetYesNoString(object o)
  {
    // DBNull gives an empty string, 0 or a negative value gives Ne, and a positive value gives
    // Ano; for example, 3 gives Ano.
    if (o != DBNull.Value)
    {
      if (Convert.ToInt32(o) > 0) 
        return "Ano";
      else
        return "Ne";
    }
    return "";
  }
  
  protected void Button_OK_Click(object sender, EventArgs e)
  {
  }
  
  protected void Button_Export_Click(object sender, EventArgs e)
  {
    // A page size of 1000000 puts up to that many rows on one page, so the export is not limited
    // to the visible page.
    GridView1.PageSize = 1000000;
    GridView1.DataBind();
    GridView1.GridLines = GridLines.Both;

    GridViewExportUtil.Export("export.xls", this.GridView1); 
  }

 
  protected void ObjectDataSource1_Selecting(object sender, ObjectDataSourceSelectingEventArgs e)
  {
    String sWhere1 = "";
    String sOR = "";

    foreach (ListItem LI in RoleList2.Items)
    {
      if (LI.Selected == true)
      {
        // Single quotes are doubled, so A'B becomes 'A''B'. Two selected roles X and Y give "
        // a1.ATTRIBUTE_STRING = 'X' or  a1.ATTRIBUTE_STRING = 'Y'".
        sWhere1 += sOR + " a1.ATTRIBUTE_STRING = '" + LI.Value.ToString().Replace("'", "''") + "'"; 
        sOR = " or ";
      }
    }

    if (sWhere1.Length == 0)
    {
      // With no role selected, the condition compares against an empty string instead of being
      // empty.
      sWhere1 = " a1.ATTRIBUTE_STRING = ''";
    }

    // Clearing first leaves sWhere as the only parameter passed to the select method.
    e.InputParameters.Clear();
    e.InputParameters["sWhere"] = sWhere1;
  }
}
