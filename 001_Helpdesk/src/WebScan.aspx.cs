/*
 * On a session's first request, InitializeCulture reads the Language query value, defaulting to
 * "Czech", and looks up the org unit with that description. It then stores the language and a
 * versioned download path in the session, logs the visit through Insert, and sets the thread
 * cultures. Page_Load reads that stored path to write an ActiveX object tag into Panel1. It then
 * sets the session flag that makes later requests skip this setup, and warns when the browser is
 * not IE 5 or newer.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

public partial class AddIns_WebScan_WebScan : System.Web.UI.Page
{
    private string sLanguage = "";
    private int nOrgUnitID = 0;

    protected override void InitializeCulture()
    {
        // The setup runs only until Page_Load stores the "Initialized" flag, so later requests in
        // the session skip the lookup, the logging and the culture change.
        if (GLOBAL.GetObjectInt(Session["Initialized"]) == 0)
        {
            nOrgUnitID = GLOBAL.SqlGetNumber("select ORGUNIT_ID from TOrgUnit where ORGUNIT_PARENT_ID is null");

            // Get URL parameters
            sLanguage = Request.QueryString["Language"];
            if (sLanguage == null)
            {
                sLanguage = "Czech";
            }
            // Each single quote is doubled so that the description stays one valid SQL string
            // literal; Insert logs the ID returned here.
            nOrgUnitID = GLOBAL.SqlGetNumber("select ORGUNIT_ID from TOrgUnit where ORGUNIT_DESCRIPTION = '" + sLanguage.Replace("'", "''") + "'");

            // WebScan version
            string sVersionParam = "#Version=1,0,0,2";

            // Culture
            string sCulture = GLOBAL.GetLanguage();

            // CODEBASE path
            string sWebScan = "http://www.scanx-download.example/WebScan/ScanX.cab";
            // The result is the .cab path followed by "#Version=1,0,0,2", which Page_Load places
            // in the CODEBASE attribute.
            sWebScan += sVersionParam;

            // Insert reads the language back from the session, so it must be stored before Insert
            // is called.
            Session["Language"] = sLanguage;
            Session["ScanX"] = sWebScan;

            // Add record to database
            Insert();

            // Both cultures come from GLOBAL.GetLanguage(); a name that CultureInfo does not
            // recognise throws here.
            System.Threading.Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo(sCulture);
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(sCulture);
        }

        base.InitializeCulture();
    }
    
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            // Active-X object tag
            string sWebScan = Session["ScanX"].ToString();
            string sOutBuff = "<object ID=\"WebScan\" CLASSID=\"CLSID:13CE29D9-E21E-441E-9F0B-AA84633BDFCB\" CODEBASE=\"";
            sOutBuff += sWebScan;
            sOutBuff += "\" WIDTH=400 HEIGHT=180></object>";
            Panel1.Controls.Add(new LiteralControl(sOutBuff));

			// Setting the flag here, after InitializeCulture has run for this request, makes the
			// setup run only once per session.
			Session["Initialized"] = "1";

            // Header title
            ((Label)ListHeader1.FindControl("Title")).Text = "WebScan";

            // Check browser
            if (Request.Browser.Browser != "IE")
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Warning_IE5AndHigher;
            }
            else
            {
                // IE with a major version below 5 gets the same warning as any other browser.
                if (Request.Browser.MajorVersion < 5)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Warning_IE5AndHigher;
                }
            }
        }
    }

    // Functions

    protected void Insert()
    {
        sLanguage = (string)Session["Language"];

        OleDbConnection dbConnection = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            dbConnection.Open();
            // OleDb binds parameters by position, so the Add calls below must keep the order of
            // the ? placeholders; WEBSCAN_FLAGS is always 0.
            OleDbCommand dbCommand = new OleDbCommand("insert into TWebScan (WEBSCAN_DATE, WEBSCAN_IP, WEBSCAN_HOSTNAME, WEBSCAN_LANGUAGE, WEBSCAN_ORGUNIT_ID, WEBSCAN_FLAGS) values(?,?,?,?,?,0)", dbConnection);
            dbCommand.Parameters.Add("WEBSCAN_DATE", OleDbType.Date).Value = DateTime.Now;
            string sIP = Request.UserHostAddress.ToString();
            dbCommand.Parameters.Add("WEBSCAN_IP", OleDbType.VarChar, 256).Value = sIP;
            dbCommand.Parameters.Add("WEBSCAN_HOSTNAME", OleDbType.VarChar, 256).Value = GLOBAL.IpToHost(sIP);
            dbCommand.Parameters.Add("WEBSCAN_LANGUAGE", OleDbType.VarChar, 256).Value = sLanguage;
            dbCommand.Parameters.Add("WEBSCAN_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;
            dbCommand.ExecuteNonQuery();

            // The ID of the new row is kept in the session as a string.
            Session["WEBSCAN_ID"] = GLOBAL.GetLastInsertedItemID(dbConnection, "TWebScan").ToString();
        }
        catch (Exception err)
        {
            // Any failure, including failing to open the connection, is written into the response
            // instead of being thrown, so the page still renders.
            Response.Write(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        // This runs after both success and a caught error, so the connection is closed in either
        // case.
        if (dbConnection.State == ConnectionState.Open)
            dbConnection.Close();
    }
}
