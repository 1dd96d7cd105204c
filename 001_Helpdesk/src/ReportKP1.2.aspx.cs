/*
 * Filters a grid by role: ObjectDataSource1 receives RoleList's selection as pRole on every
 * select. The OK button writes the selected RoleList2 values into the first column's sort
 * expression, and export converts DATUM1 values before calling ExcelExport.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using System.DirectoryServices;

public partial class ReportKP1 : StylePage
{
  protected void Page_Load(object sender, EventArgs e)
  {
    if (!IsPostBack)
    {
      GLOBAL.SortRoleUserDataSource(this);
    }
  }

  protected void ObjectDataSource1_Selecting(object sender, ObjectDataSourceSelectingEventArgs e)
  {
    e.InputParameters["pRole"] = RoleList.SelectedValue;
  }
  protected void Button_OK_Click(object sender, EventArgs e)
  {
    string wf = " ";
    foreach (ListItem li in RoleList2.Items)
    {
      if (li.Selected)
      {
        // With items B and D selected, wf ends as " B D ", with a leading space and a space after
        // each value.
        wf += li.Value + " ";
      }
    }
    GridView1.Columns[0].SortExpression = wf;
  }

  protected void Button_Export_Click(object sender, EventArgs e)
  {
    System.Data.DataView dv = (System.Data.DataView)ObjectDataSource1.Select();
    foreach (System.Data.DataRowView drv in dv)
    {
      drv["DATUM1"] = GLOBAL.GetObjectDate(drv["DATUM1"]);
    }
    ExcelExport(this, dv, "USER_USERNAME");
  }

  public static string GetYesNoString(object o)
  {
    string rv = "";
    try
    {
      // A null o or text that is neither "true" nor "false" throws, and the catch leaves the
      // result empty.
      rv = (bool.Parse(o.ToString())) ? "ANO" : "";
    }
		catch (Exception ex)
		{
      System.Diagnostics.Trace.Write(ex.Message);
		}

    return rv;
  }
}
