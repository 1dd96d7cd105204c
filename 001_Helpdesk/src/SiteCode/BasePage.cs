using System;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using System.Globalization;
using System.Threading;
using System.Web;
using System.Web.UI;

// Base class of the site's pages: it gives a new session the default org unit and its settings, fills the session of a signed-in user (user, role, org unit,
// name, home page) from TUser on the first request of a session, so that the pages can read
// Session["RoleID"] and the others, and it sets the culture of the request from the user's language.
public class BasePage : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    protected override void InitializeCulture()
    {
        string sLanguage = GLOBAL.GetObjectString(Session["UserLanguage"]);
        if (sLanguage.Length == 0)
        {
            sLanguage = GLOBAL.GetLanguage();
        }
        try
        {
            CultureInfo ci = new CultureInfo(sLanguage);
            Thread.CurrentThread.CurrentUICulture = ci;
            Thread.CurrentThread.CurrentCulture = ci;
        }
        catch (ArgumentException)
        {
        }
        base.InitializeCulture();
    }

    protected override void OnPreInit(EventArgs e)
    {
        InitSession();
        base.OnPreInit(e);
    }

    // Mono's writer indents each line with tabs, also inside a text area, so every save of a
    // multi-line text box added tabs to its text: the page is written without indentation.
    protected override HtmlTextWriter CreateHtmlTextWriter(System.IO.TextWriter tw)
    {
        return new HtmlTextWriter(tw, string.Empty);
    }

    protected override void OnInit(EventArgs e)
    {
        base.OnInit(e);
        ResetGridKeysOnDataBinding(this);
    }

    // Mono's GridView keeps the property descriptors of its DataKeyNames from its first binding,
    // so a second binding in the same request (a new DataTable) fails with "Column ... does not
    // belong to table". Each GridView of the page forgets them when a binding is done.
    private static readonly System.Reflection.FieldInfo[] m_gridKeyCaches = new System.Reflection.FieldInfo[] {
        typeof(System.Web.UI.WebControls.GridView).GetField("cachedKeyProperties", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance),
        typeof(System.Web.UI.WebControls.GridView).GetField("cachedSuffixKeyProperties", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance) };

    private static void ResetGridKeysOnDataBinding(Control parent)
    {
        foreach (Control c in parent.Controls)
        {
            System.Web.UI.WebControls.GridView g = c as System.Web.UI.WebControls.GridView;
            if (g != null)
            {
                // after each binding (a grid bound through its DataSourceID raises no DataBinding)
                g.DataBound += delegate
                {
                    foreach (System.Reflection.FieldInfo f in m_gridKeyCaches)
                    {
                        if (f != null) f.SetValue(g, null);
                    }
                };
                // a binding can start another one inside it (Mono's PerformDataBinding creates the
                // child controls, which bind first): the first row of each binding forgets them too,
                // when it is created (its key is taken after that, before RowDataBound)
                g.RowCreated += delegate(object sender, System.Web.UI.WebControls.GridViewRowEventArgs e)
                {
                    if (e.Row.RowType != System.Web.UI.WebControls.DataControlRowType.DataRow || e.Row.RowIndex != 0 || e.Row.DataItem == null) return;
                    foreach (System.Reflection.FieldInfo f in m_gridKeyCaches)
                    {
                        if (f != null) f.SetValue(g, null);
                    }
                };
            }
            if (c.HasControls()) ResetGridKeysOnDataBinding(c);
        }
    }

    // Fills the session of the signed-in user once per session.
    protected void InitSession()
    {
        if (Session != null && Session["OrgUnit"] == null)
        {
            // a new session works in the first org unit until its user signs in
            GLOBAL.Init(false);
            Session["OrgUnit"] = GLOBAL.m_nDefaultOrgUnitID;
            CSettings.Load();
        }
        if (Session == null || !User.Identity.IsAuthenticated)
        {
            return;
        }
        if (Session["RoleID"] != null && GLOBAL.GetObjectInt(Session["UserID"]) > 0)
        {
            return;
        }

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd;
            int nUserID = GLOBAL.GetObjectInt(Session["UserID"]);
            if (nUserID > 0)
            {
                cmd = new OleDbCommand("select * from TUser where USER_ID = ?", conn);
                cmd.Parameters.AddWithValue("?", nUserID);
            }
            else
            {
                cmd = new OleDbCommand("select * from TUser where USER_USERNAME = ?", conn);
                cmd.Parameters.AddWithValue("?", User.Identity.Name);
            }
            OleDbDataReader reader = cmd.ExecuteReader();
            if (reader.Read())
            {
                Session["UserID"] = Convert.ToInt32(reader["USER_ID"]);
                Session["Username"] = Convert.ToString(reader["USER_USERNAME"]);
                Session["UserName"] = Convert.ToString(reader["USER_USERNAME"]);
                Session["RoleID"] = GLOBAL.GetObjectInt(reader["USER_ROLE_ID"]);
                Session["UserOrgUnit"] = GLOBAL.GetObjectInt(reader["USER_ORGUNIT_ID"]);
                if (GLOBAL.GetObjectInt(Session["OrgUnit"]) == 0)
                {
                    Session["OrgUnit"] = GLOBAL.GetObjectInt(reader["USER_ORGUNIT_ID"]);
                }
                if (Session["HomePage"] == null)
                {
                    Session["HomePage"] = "Default.aspx";
                }
                if (Session["DateFormat"] == null)
                {
                    Session["DateFormat"] = "{0:" + Resources.Resource.DateFormat + "}";
                }
            }
            reader.Close();
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + ex.Message);
        }
        finally
        {
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }
}
