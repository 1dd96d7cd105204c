/*
 * Builds the start page for a signed-in user. It loads settings and, when web.config has no
 * ChartImageHandler app setting, writes one that points chart image storage at the system temp
 * folder. It then either hides the online-users list or fills Table_OnlineUsers with one row per
 * matching user. That query is built from GLOBAL filter fragments and rewritten for Oracle when
 * GLOBAL.m_bOracle is set. Any database error is shown in Label1 and logged.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.OleDb;
using System.Xml;
using System.IO;

public partial class _Default :BasePage
{

    protected void Page_Load(object sender, System.EventArgs e)
    {
       
        if (User.Identity.IsAuthenticated == false)
        {
            Response.Redirect("LoginPage.aspx");
        }

        CSettings.Load();
        // ConfigurationManager reads the setting, but when it is missing the file itself is loaded
        // as XML, and an add element is appended under configuration/appSettings and saved back.
        object o = System.Configuration.ConfigurationManager.AppSettings["ChartImageHandler"];
        if (o == null)
        {
            // Produces text of the form storage=file;timeout=20;dir=<temp path>; where the temp
            // path from GetTempPath already ends with a directory separator.
            string strFilename1 = "storage=file;timeout=20;dir=" + System.IO.Path.GetTempPath() + ";";

            XmlDocument doc = new XmlDocument();
            doc.Load(Server.MapPath(".\\web.config"));
            XmlNode node = doc.SelectSingleNode("configuration/appSettings");
            XmlElement elem = doc.CreateElement("add");
            elem.SetAttribute("key", "ChartImageHandler");
            elem.SetAttribute("value", strFilename1);
            node.AppendChild(elem);
            doc.Save(Server.MapPath(".\\web.config"));
        }


        // Header titles are set on the first request only, because Label text survives postbacks
        // through view state.
        if (!IsPostBack)
        {
            ((Label)ListHeaderNews.FindControl("Title")).Text = Resources.Resource.News;
            ((Label)ListHeaderOnlineUsers.FindControl("Title")).Text = Resources.Resource.OnlineUsers;
        }
         
        // When ValidateAccess returns true for these arguments the online-users header is hidden
        // and no query runs.
        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(System.Web.HttpContext.Current.Session["RoleID"]), 0, 33, 0, 512))
        {
             ListHeaderOnlineUsers.Visible = false;
        }
        else
        {
            OleDbConnection cn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            // The database and data source names of the configured connection are stored in GLOBAL
            // fields before the query is built.
            GLOBAL.m_sDatabase = cn.Database;
            GLOBAL.m_sDataSource = cn.DataSource;
            try
            {
                cn.Open();
                // strSql starts as a single space, and each fragment is preceded by an
                // AppendFilter call that takes strSql by reference. The result is appended after
                // the fixed where conditions.
                string strSql = " ";
                GLOBAL.AppendFilter(ref strSql);
                strSql += GLOBAL.GetOrgUnitQuery(GLOBAL.GetCurrentOrgUnit(), "USER", false, true);
                GLOBAL.AppendFilter(ref strSql);
                strSql += GLOBAL.MakeBitand("USER_FLAGS", 0x00010000, 0x00010000);
                // DATEDIFF with HH counts hour boundaries crossed, so a user last on at 10:59
                // gives 1 at 11:01 and is listed. Ordering on the same expression descending puts
                // the larger differences first.
                string q0 = "select USER_ID, USER_USERNAME, USER_LASTON_DATE from TUser where USER_LASTON_DATE is not null and DATEDIFF(HH, USER_LASTON_DATE, GETDATE()) <= 1 " + strSql +
                            " order by DATEDIFF(HH, USER_LASTON_DATE, GETDATE()) desc";
                if (GLOBAL.m_bOracle)
                {
                    // String.Replace swaps both occurrences, in the filter and the order by, for
                    // the day difference times 24 rounded. For example, 0.05 days gives 1.2, which
                    // rounds to 1.
                    q0 = q0.Replace("DATEDIFF(HH, USER_LASTON_DATE, GETDATE())", "ROUND((SYSDATE - USER_LASTON_DATE) * 24, 0)");
                }

                OleDbCommand cmd1 = new OleDbCommand(q0, cn);
                OleDbDataReader reader = cmd1.ExecuteReader();
                while (reader.Read())
                {
                    // Each row gets three cells: an icon, the HTML-encoded username and the
                    // last-on time.
                    TableRow i = new TableRow();
                    TableCell j = new TableCell();

                    j = new TableCell();
                    j.Text = "<img src=Images/User.gif>";
                    i.Cells.Add(j);

                    j = new TableCell();
                    j.Text = HttpUtility.HtmlEncode(Convert.ToString(reader["USER_USERNAME"]));
                    i.Cells.Add(j);

                    // Cell 1 holds the username, so the current session user's name is shown in
                    // bold.
                    if ((Convert.ToInt32(reader["USER_ID"]) == GLOBAL.GetObjectInt(Session["UserID"])))
                    {
                        i.Cells[1].Font.Bold = true;
                    }

                    j = new TableCell();
                    // The cast cannot meet DBNull here because the query excludes rows with a null
                    // USER_LASTON_DATE.
                    j.Text = ((DateTime)reader["USER_LASTON_DATE"]).ToShortTimeString();
                    i.Cells.Add(j);
                    Table_OnlineUsers.Rows.Add(i);
                }
                reader.Close();
            }
            catch (Exception ex)
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                GLOBAL.LogMsg(Label1.Text);
            }
            // Runs after both success and failure; it closes the connection only if it is still
            // open.
            if (cn.State == System.Data.ConnectionState.Open)
            {
                cn.Close();
            }
        }
    }
    
}
