/*
 * Shows and edits helpdesk settings for the current org unit (outgoing mail, mail download, layout
 * and org unit options), along with read-only build, log path, database and registration details.
 * Page_Load first checks that the user is signed in and that the session role may view the page.
 * Only on the first request does it load CSettings and copy the values into the controls.
 * Button_Save_Click copies the controls back into the CSettings maps for the current org unit and
 * calls CSettings.Save. The stored email password is never written into the form; a mask kept in
 * view state is re-applied to both password boxes on every request.
 */
using System;
using System.Web.Profile;
using System.Web.UI.WebControls;
using Resources;

public class Settings : BasePage, System.Web.SessionState.IRequiresSessionState {

    /// <summary>
    /// Shown in place of a stored password. On save, getting this exact text back means the user
    /// left the password untouched.
    /// </summary>
    private const String PasswordMask = "********";

    protected ASP.listheader_ascx ListHeader1;
    protected Label Label1;
    protected Label LabelEmailSettings;
    protected Label LabelFromName;
    protected TextBox FromName;
    protected Label LabelFromAddress;
    protected TextBox FromAddress;
    protected Label LabelSmtpServer;
    protected TextBox SmtpServer;
    protected Label LabelSmtpPort;
    protected TextBox SmtpPort;
    protected CheckBox DownloadEmails;
    protected Label LabelEmailServerType;
    protected DropDownList EmailServerType;
    protected Label LabelEmailServerName;
    protected TextBox EmailServerName;
    protected Label LabelEmailUsername;
    protected TextBox EmailUsername;
    protected Label LabelEmailPassword;
    protected TextBox EmailPassword;
    protected Label LabelEmailPassword2;
    protected TextBox EmailPassword2;
    protected CheckBox EmailSSL;
    protected CheckBox EmailLeaveOnServer;
    protected Label LabelLayoutSettings;
    protected Label LabelPageSize;
    protected TextBox PageSize;
    protected Label LabelUndefinedLists;
    protected DropDownList ListUndefinedLists;
    protected Label LabelShowInactiveUsers;
    protected CheckBox ShowInactiveUsers;
    protected Label LabelOrgUnits;
    protected Label LabelOrgUnitsVisibility;
    protected DropDownList ListOrgUnitsVisibility;
    protected Label LabelOrgUnitsUsers;
    protected DropDownList ListOrgUnitsUsers;
    protected Label LabelAutoNumbering;
    protected DropDownList ListAutoNumbering;
    protected Button Button_Save;
    protected Button Button_CreateSearchIndex;
    protected CheckBox CheckBox_EmailAttachmentsCompress;
    protected Label LabelHelpdeskAddress;
    protected TextBox HelpdeskAddress;
    protected Label LabelHelpdeskLogo;
    protected TextBox HelpdeskLogo;
    protected Label LabelRegistration;
    protected TextBox Registration;
    protected Label LabelDatabase;
    protected TextBox Database;
    protected Label LabelBuild;
    protected TextBox Build;
    protected Label LabelLogPath;
    protected TextBox LogPath;
    protected FileUpload FileUpload1;
    protected ImageButton Button_Upgrade;

    /// <summary>
    /// Casts the context profile to DefaultProfile so the page can use its typed members.
    /// </summary>
    protected DefaultProfile Profile {
        get { return (DefaultProfile)Context.Profile; }
    }

    /// <summary>
    /// Casts the running application instance to the global_asax type generated for this site.
    /// </summary>
    protected ASP.global_asax ApplicationInstance {
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }

    /// <summary>
    /// Held in ViewState so the mask or empty value outlives postbacks. Returns null until it is
    /// first assigned.
    /// </summary>
    protected String TypedPassword {
        get {
            return ViewState["TypedPassword"] != null ? System.Convert.ToString(ViewState["TypedPassword"]) : null;
        }
        set {
            ViewState["TypedPassword"] = value;
        }
    }


    /// <summary>
    /// Redirect(url) ends the response, so nothing below runs for a user who is not signed in or
    /// whose role lacks this page's access with flag 1.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e) {
        if (!User.Identity.IsAuthenticated) { Response.Redirect("LoginPage.aspx"); }
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)ObjectPage.SettingsDisplay, 0, 1)) {
            Response.Redirect("Default.aspx");
        }

        if (!IsPostBack) {
            // Saving and index building need flag 8 for the same page, which is stricter than the
            // flag 1 needed to view it.
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)ObjectPage.SettingsDisplay, 0, 8);
            Button_CreateSearchIndex.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)ObjectPage.SettingsDisplay, 0, 8);


            GLOBAL.IsLocal();



            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(ObjectPage.SettingsDisplay);
            // Must run before any GetString or GetNumber call below so that the values come from
            // the store.
            CSettings.Load();
            Build.Text = GLOBAL.m_sHdDllDate;
            LogPath.Text = GLOBAL.m_sLogPath;

            FromAddress.Text = CSettings.GetString("FromAddress");
            FromName.Text = CSettings.GetString("FromName"); ;
            SmtpServer.Text = CSettings.GetString("SmtpServer");
            SmtpPort.Text = CSettings.GetNumber("SmtpPort").ToString();
            DownloadEmails.Checked = CSettings.GetNumber("DownloadEmails") > 0;
            // The stored number must match one of the list item values; setting SelectedValue to
            // an unknown value throws.
            EmailServerType.SelectedValue = CSettings.GetNumber("EmailServerType").ToString();
            EmailServerName.Text = CSettings.GetString("EmailServerName");
            EmailUsername.Text = CSettings.GetString("EmailUsername");
            // Shows the mask only when a password is stored; otherwise the boxes stay empty.
            TypedPassword = String.IsNullOrEmpty(CSettings.GetString("EmailPassword")) ? String.Empty : PasswordMask;
            EmailSSL.Checked = CSettings.GetNumber("EmailSSL") > 0;
            EmailLeaveOnServer.Checked = CSettings.GetNumber("EmailLeaveOnServer") > 0;

            PageSize.Text = CSettings.GetNumber("PageSize").ToString();
            ListUndefinedLists.SelectedValue = CSettings.GetNumber("UndefinedLists").ToString();
            ListOrgUnitsVisibility.SelectedValue = CSettings.GetNumber("OrgUnitsVisibility").ToString();
            ListOrgUnitsUsers.SelectedValue = CSettings.GetNumber("OrgUnitsUsers").ToString();
            ListAutoNumbering.SelectedValue = CSettings.GetNumber("AutoNumbering").ToString();
            ShowInactiveUsers.Checked = CSettings.GetNumber("ShowInactiveUsers") > 0;
            CheckBox_EmailAttachmentsCompress.Checked = CSettings.GetNumber("EmailAttachmentsCompress") > 0;

            HelpdeskAddress.Text = CSettings.GetString("HelpdeskAddress");
            HelpdeskLogo.Text = CSettings.GetString("HelpdeskLogo");

            // Calls the client-side UpdateEmailServerType function whenever the server type
            // selection changes.
            EmailServerType.Attributes.Add("onChange", "UpdateEmailServerType()");

            Database.Text = GLOBAL.m_sDataSource + "/" + GLOBAL.m_sDatabase;
            // Licensed installs show the LicenseName setting read directly from TSettings; other
            // installs show the localized unregistered text in angle brackets.
            if (GLOBAL.IsRegistered()) {
                Registration.Text = GLOBAL.SqlGetString("select SETTINGS_STRING from TSettings where SETTINGS_NAME = 'LicenseName'");
            } else {
                Registration.Text = "<" + Resource.Unregistered + ">";
            }
        }

        // Sets the rendered value attribute directly on every request, postbacks included, so both
        // boxes show the mask or stay blank instead of losing their content.
        EmailPassword.Attributes.Add("Value", TypedPassword);
        EmailPassword2.Attributes.Add("Value", TypedPassword);
    }


    // Save settings
    protected void Button_Save_Click(object sender, EventArgs e) {
        // Checked again here because hiding the button during Page_Load does not stop the event
        // from being raised.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)ObjectPage.SettingsDisplay, 0, 8)) {
            return;
        }
        // Both boxes must agree before anything is written. A mismatch shows the message and
        // leaves every setting unchanged.
        if (EmailPassword.Text != EmailPassword2.Text) {
            Label1.Visible = true;
            Label1.Text = Resource.PasswordsDoNotMatch;
            return;
        }

        // Every write below goes to the maps for this org unit id, and indexing them assumes
        // entries for that id already exist.
        Int32 nCurrentOrgUnitID = GLOBAL.GetCurrentOrgUnit();

        CSettings.m_mapStrings[nCurrentOrgUnitID]["FromAddress"] = FromAddress.Text;
        CSettings.m_mapStrings[nCurrentOrgUnitID]["FromName"] = FromName.Text;
        CSettings.m_mapStrings[nCurrentOrgUnitID]["SmtpServer"] = SmtpServer.Text;
        // Convert.ToInt32 throws FormatException on empty or non-numeric text, for example "" or
        // "25a", which happens before Save and leaves the store unchanged; "25" becomes 25.
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["SmtpPort"] = Convert.ToInt32(SmtpPort.Text);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["DownloadEmails"] = DownloadEmails.Checked ? 1:0;
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["EmailServerType"] = Convert.ToInt32(EmailServerType.SelectedValue);
        CSettings.m_mapStrings[nCurrentOrgUnitID]["EmailServerName"] = EmailServerName.Text;
        CSettings.m_mapStrings[nCurrentOrgUnitID]["EmailUsername"] = EmailUsername.Text;
        // If the mask comes back unchanged, the stored password is kept. New text replaces it, and
        // clearing both boxes stores an empty password.
        if (EmailPassword.Text != PasswordMask) {
            CSettings.m_mapStrings[nCurrentOrgUnitID]["EmailPassword"] = EmailPassword.Text;
        }
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["EmailSSL"] = EmailSSL.Checked ? 1 : 0;
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["EmailLeaveOnServer"] = EmailLeaveOnServer.Checked ? 1 : 0;
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["EmailAttachmentsCompress"] = CheckBox_EmailAttachmentsCompress.Checked ? 1:0;

        CSettings.m_mapNumbers[nCurrentOrgUnitID]["PageSize"] = Convert.ToInt32(PageSize.Text);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["UndefinedLists"] = Convert.ToInt32(ListUndefinedLists.SelectedValue);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["OrgUnitsVisibility"] = Convert.ToInt32(ListOrgUnitsVisibility.SelectedValue);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["OrgUnitsUsers"] = Convert.ToInt32(ListOrgUnitsUsers.SelectedValue);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["AutoNumbering"] = Convert.ToInt32(ListAutoNumbering.SelectedValue);
        CSettings.m_mapNumbers[nCurrentOrgUnitID]["ShowInactiveUsers"] = ShowInactiveUsers.Checked ? 1 : 0;

        CSettings.m_mapStrings[nCurrentOrgUnitID]["HelpdeskAddress"] = HelpdeskAddress.Text;
        CSettings.m_mapStrings[nCurrentOrgUnitID]["HelpdeskLogo"] = HelpdeskLogo.Text;
        
        // Persists all the map changes made above in one call.
        CSettings.Save();

        // Rebuilds the mask from the value just saved, so clearing the password leaves the boxes
        // empty while any non-empty password shows the mask again.
        TypedPassword = String.IsNullOrEmpty(CSettings.GetString("EmailPassword")) ? String.Empty : PasswordMask;
        EmailPassword.Attributes["Value"] = TypedPassword;
        EmailPassword2.Attributes["Value"] = TypedPassword;
    }

    protected void OrgUnitList_SelectedIndexChanged(object sender, EventArgs e) {

    }
    protected void Button_CreateSearchIndex_Click(object sender, EventArgs e) {
        // Builds the full-text search index by creating a FulltextSearch and calling its Init.
        FulltextSearch objFulltextSearch = new FulltextSearch();

        objFulltextSearch.Init();
    }
    protected void Button_Upgrade_Click(object sender, EventArgs e) {
        
    }
}
