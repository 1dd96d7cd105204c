/*
 * Saves the SLA form. The save handler refuses a start date later than the end date with a browser
 * alert. Otherwise it passes the form values, with the session's org unit and user, to
 * GLOBAL.UpdateSla and goes back to SlaList.aspx.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class SlaPage : BasePage
{
  protected void Button_Save_Click(object sender, EventArgs e)
  {
    // Equal dates pass; only a start strictly after the end stops the save, and nothing is written
    // in that case.
    if (GLOBAL.GetObjectDate(this.StartDate.Text) > GLOBAL.GetObjectDate(this.EndDate.Text))
    {
      Response.Write("<script type='text/javascript'>alert(" + GLOBAL.GetObjectOneQuotes(((string)this.GetGlobalResourceObject("Resource", "End Date <= Start Date"))) + ");</script>"); // SHOW MESSAGE END DATE <= START DATE
      return;
    }
    // Checkboxes become SByte 1 or 0, and Int32.Parse throws if ResolutionTime or a list value is
    // not an integer.
    GLOBAL.UpdateSla(GLOBAL.GetObjectInt(Session["OrgUnitId"]), GLOBAL.GetObjectInt(Session["UserId"]), this.Name.Text, this.Description.Text, this.StartDate.Text, this.EndDate.Text, Int32.Parse(this.TypeList.SelectedValue), Int32.Parse(this.CategoryList.SelectedValue), Int32.Parse(this.ResolutionTime.Text), SByte.Parse(this.Active.Checked?"1":"0"), SByte.Parse(this.Basic.Checked ? "1" : "0"), SByte.Parse(this.OnlyByDate.Checked ? "1" : "0"), this.EditCategory);
    Response.Redirect("SlaList.aspx");
  }
}
