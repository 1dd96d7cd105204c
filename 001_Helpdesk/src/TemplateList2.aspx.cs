/*
 * Lists e-mail templates in a DataList and saves the edited ones. Page_Load admits only signed-in
 * users with View right on the template list and titles the header on first load.
 * Button_Save_Click checks the Update right, then writes each ticked item's name, description,
 * subject and editor body to TTemplate over its own connection, reporting failures in Label1 and
 * the log and reloading the page when at least one row was saved.
 */
using System;
using System.Configuration;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;
using System.Configuration;

// Show all Emails that can be managed

public class TemplateList2 : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected Label Label1;
    protected ObjectDataSource ObjectDataSource1;
    protected DataList DataListTemplates2;
    protected Button Button_Save;

    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)Context.Profile; }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated) Response.Redirect("LoginPage.aspx");

        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.TemplateList, 0, (int)GLOBAL.enumRight.View))
            Response.Redirect("Default.aspx");

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(GLOBAL.enumGUI.TemplateList);
        }
    }

    // Save all selected templates

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        // Checked on the click itself, because the View right alone is enough to load the page and
        // post back.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.TemplateList, 0, (int)GLOBAL.enumRight.Update))
        {
            Response.Redirect("Default.aspx");
            return;
        }

        // Becomes true once any update succeeds; a failed row leaves it unchanged.
        bool bSave = false;

        for (int i = 0; i < DataListTemplates2.Items.Count; i++)
        {
            DataListItem Item = DataListTemplates2.Items[i];

            bool b = ((CheckBox)Item.FindControl("chkSelect")).Checked;
            if (b)
            {
                string sName = ((TextBox)Item.FindControl("Name")).Text;
                string sSubject = ((TextBox)Item.FindControl("Subject")).Text;
                string sDescription = ((TextBox)Item.FindControl("Description")).Text;
                FredCK.FCKeditorV2.FCKeditor FCKeditorBody = (FredCK.FCKeditorV2.FCKeditor)Item.FindControl("Body");
                // DataKeys is indexed in step with Items, so position i yields this item's
                // TEMPLATE_ID.
                int iKey = int.Parse(DataListTemplates2.DataKeys[i].ToString());

                OleDbConnection Conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    Conn.Open();
                    // OleDb binds ? markers by position, not by name, so the four Add calls must
                    // stay in the order NAME, DESCRIPTION, SUBJECT, BODY.
                    OleDbCommand Command = new OleDbCommand("update TTemplate set TEMPLATE_NAME=?, TEMPLATE_DESCRIPTION=?, TEMPLATE_SUBJECT=?, TEMPLATE_BODY=? where TEMPLATE_ID = " + iKey.ToString(),
                                                                 Conn);
                    Command.Parameters.Add("TEMPLATE_NAME", OleDbType.VarChar, 256).Value = sName;
                    Command.Parameters.Add("TEMPLATE_DESCRIPTION", OleDbType.VarChar, 4000).Value = sDescription;
                    Command.Parameters.Add("TEMPLATE_SUBJECT", OleDbType.VarChar, 256).Value = sSubject;
                    // The body is stored as bytes in the system default ANSI encoding, with the
                    // parameter size set to exactly that byte count.
                    OleDbParameter p = new OleDbParameter("@TEMPLATE_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(FCKeditorBody.Value));
                    p.Value = System.Text.Encoding.Default.GetBytes(FCKeditorBody.Value);
                    Command.Parameters.Add(p);
                    Command.ExecuteNonQuery();
                    bSave = true;
                }
                catch (Exception exc)
                {
                    Label1.Visible = true;
                    // The error is shown and logged, and the loop moves on to the next ticked
                    // item.
                    Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }
                // Closed after every item, whether the update succeeded or threw.
                if (Conn.State == System.Data.ConnectionState.Open) Conn.Close();
            }
        }
        // The redirect reloads the list with the saved data; when no row was saved the page stays,
        // so the error label remains visible, while after a mixed result the redirect replaces the
        // page, label included.
        if (bSave)
            Response.Redirect("TemplateList2.aspx");
    }
}
