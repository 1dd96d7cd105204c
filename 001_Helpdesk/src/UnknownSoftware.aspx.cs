/*
 * Waits for a data file named after the UID query value to appear in the configured upload folder,
 * using an ASP.NET client callback so the browser is not blocked while the server polls. Page_Load
 * reads UID and Status and fills the labels; when a UID is present it builds the callback script
 * reference. During a callback, RaiseCallbackEvent polls and GetCallbackResult hands the outcome
 * back. Once the file is found, the client gets the same URL with Status=OK, and that reload shows
 * the success text instead of polling again.
 */
using System;
using System.Data.OleDb;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Net.Mail;
using System.IO;

public partial class AddIns_UnknownSoftware_UnknownSoftware : System.Web.UI.Page, System.Web.UI.ICallbackEventHandler
{   
    /// <summary>
    /// Set by RaiseCallbackEvent and returned by GetCallbackResult, which ASP.NET calls in that
    /// order on one page instance during a callback.
    /// </summary>
    string returnstring;
    private String sLanguage = "";

    public String sCallBackFunctionInvocation;

    private String sUID;
    private String sStatus;

    protected void Page_Load(object sender, EventArgs e)
    {
        sUID = Request.QueryString["UID"];
        sStatus = Request.QueryString["Status"];   

        // On a session not yet marked initialized, the thread culture comes from
        // GLOBAL.GetLanguage, not from the Language value read just above.
        if (GLOBAL.GetObjectInt(Session["Initialized"]) == 0)
        {
            sLanguage = Request.QueryString["Language"];
            if (sLanguage == null)
                sLanguage = "Czech";
            string cuLNG = GLOBAL.GetLanguage();
            System.Threading.Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo(cuLNG);
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(cuLNG);
        }

        InitializeCulture();

        if (!IsPostBack)
        {
            LabelWait.Text = Resources.Resource.UnknownSoftware_Wait;

            Label Title = (Label)ListHeader1.FindControl("Title");
            Title.Text = Resources.Resource.UnknownSoftware_Title;

            if (sUID != null && sUID.Length > 0)
            {
                // The callback reference is only produced when a non-empty UID is given, because
                // the polled file name depends on it.
                sCallBackFunctionInvocation = this.Page.ClientScript.GetCallbackEventReference(this, "message", "processMyResult", "context", "processMyError", true);
            }
            if (sStatus != null)
            {
                LabelInformation.Visible = true;
                LabelInformation.Text = Resources.Resource.UnknownSoftware_OK;
            }
        }
    }

    string System.Web.UI.ICallbackEventHandler.GetCallbackResult()
    {
        return returnstring;
    }

    void System.Web.UI.ICallbackEventHandler.RaiseCallbackEvent(string eventArgument)
    {
        // A Status value means the file was already detected, so nothing is polled and the result
        // stays null.
        if (sStatus == null)
        {
            string message = "";
            // Checks once per second for at most 600 tries, about ten minutes; the result stays
            // empty if the file never appears.
            for (int i = 0; i < 600; i++)
            {
                System.Threading.Thread.Sleep(1000);
                int fileExists = 0;
                try
                {
                    // Opening the file is the existence test: FileMode.Open throws
                    // FileNotFoundException when it is absent. Only that exception is swallowed,
                    // so any other I/O error ends the callback.
                    System.IO.FileStream f = new System.IO.FileStream(Path.Combine(System.Web.Hosting.HostingEnvironment.MapPath(System.Configuration.ConfigurationManager.AppSettings["UploadPath"]), "UnknownSoftware_" + sUID + ".dat"), System.IO.FileMode.Open);
                    f.Close();
                    fileExists = 1;
                }
                catch (FileNotFoundException)
                {
                }
                if (fileExists > 0)
                {
                    // For example, a URL ending in ?UID=abc becomes ?UID=abc&Status=OK.
                    message = Request.Url.ToString() + "&Status=OK";
                    break;
                }
            }
            returnstring = message;
        }
    }
}
