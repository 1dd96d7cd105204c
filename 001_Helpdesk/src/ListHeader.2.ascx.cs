/*
 * Shared page header control that, on each load, sends anonymous users to the login page and shows
 * the page title passed in the "title" query string. It also refreshes per-user session data from
 * the database, at most once per ten-minute window. It then runs CheckNewMessages and calls
 * ProcessButton once for each admin image button, so each button is shown only when the session
 * role can read its target page. The click handlers are plain redirects that pass a title, which
 * the next page's copy of this control reads back. The session keys UpdateLoginDate,
 * UpdateMessageDate, CheckMessages, UserId, RoleID and CategoryId must already hold values of the
 * types cast here.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

using Helpdesk;
using Resources;

public partial class ListHeader : System.Web.UI.UserControl
{
	// if the page has be redirected to itself that equal with pressing the REFRESH
	protected void Page_Load(object sender, EventArgs e)
	{
		int nRoles;

		// The single-argument Response.Redirect ends the response, so nothing below runs for an
		// anonymous user.
		if (User.Identity.IsAuthenticated == false) {
			Response.Redirect("LoginPage.aspx");
		}

		// HtmlEncode stops markup in the query string from being rendered as HTML inside the
		// label.
		Title.Text = Server.HtmlEncode(Request.QueryString["title"]);

		// update the user login date every 10 minutes
		if ((DateTime)Session["UpdateLoginDate"] < DateTime.Now) {
			if (User.Identity.IsAuthenticated == false) {
				Response.Redirect("LoginPage.aspx");
			}

			// The unboxing cast on UpdateLoginDate throws if that key is missing, so it must be
			// seeded before this control first loads. Once the refresh time has passed,
			// spUserUpdate is called with the current date and the login name, and its single row
			// is read into sValues by position. Indexes 1, 4, 5 and 13 are used below.
			SqlConnection objConnection = GLOBAL.GetNewOpenConnection();
			SqlCommand objCommand = objConnection.CreateCommand();
			objCommand.CommandText = "exec spUserUpdate 0, @DateNow, @sUserName, 0";
			// The user name parameter is capped at GLOBAL.m_nSQLLength characters.
			objCommand.Parameters.Add("@sUserName", System.Data.SqlDbType.NVarChar, GLOBAL.m_nSQLLength);
			objCommand.Parameters.Add("@DateNow", System.Data.SqlDbType.Date);
			objCommand.Parameters["@sUserName"].Value = User.Identity.Name;
			if (!GLOBAL.m_bOracle) {
				// On SQL Server the date goes in as the short date string of the server's current
				// culture, while on Oracle the DateTime itself is passed.
				objCommand.Parameters["@DateNow"].Value = DateTime.Now.ToShortDateString();
			} else {
				objCommand.Parameters["@DateNow"].Value = DateTime.Now;
			}
			// SingleRow asks the provider for one row only, and GetValues returns that row as
			// strings, so every value used below goes through string parsing.
			SqlDataReader objReader = objCommand.ExecuteReader(System.Data.CommandBehavior.SingleRow);
			string[] sValues = GLOBAL.GetValues(objReader);
			objReader.Close();

			// The reader is closed before the connection, and both are closed before any session
			// value is written.
			objConnection.Close();

            // update the session values
            Session["CurrentLoginDate"] = DateTime.Parse(sValues[1]); // DateTime.Now add 10 minutes else the login date will always update

            // instead of using the value from the database, we generate the time in the server code
            Session["UpdateLoginDate"] = DateTime.Now.AddMinutes(10);
			// AddMinutes(0) equals now, so the CheckNewMessages call later in this same load looks
			// only for messages newer than this moment.
			Session["UpdateMessageDate"] = DateTime.Now.AddMinutes(0);
			// CurrentAccessDate is set only inside this refresh block, so it records the last
			// refresh rather than every request.
			Session["CurrentAccessDate"] = DateTime.Now;
			// The same sValues[4] is stored as the title text and, converted by GetObjectInt,
			// passed as the role for the filter-button check below.
			Session["Title"] = sValues[4];
			// buttonFilter is shown only if that role, with category sValues[5], has read access
			// to page 105. On requests that skip this block, its visibility is not set here at
			// all.
			if (CRoles.ValidateAccess(
				GLOBAL.GetObjectInt(sValues[4]), // user name is case insensitive
				Convert.ToInt32(sValues[5]),
				105, // reporting filter page
				0,
				CRoles.ACCESSTYPE_READ
				)) {
				buttonFilter.Visible = true;
			} else {
				buttonFilter.Visible = false;
			}
			if (!GLOBAL.m_bOracle) {
				// On SQL Server this overwrites the CurrentLoginDate just set from sValues[1] with
				// sValues[13], while on Oracle the sValues[1] value stays. DateTime.Parse throws
				// if the column text is not a date in the current culture.
				Session["CurrentLoginDate"] = DateTime.Parse(sValues[13]);
			}
		}

        // This runs on every load, not only after a refresh, but it does nothing unless the
        // session value CheckMessages is non-zero.
        CheckNewMessages();
		
		// Each call shows or hides one image button according to the read right on its target
		// page. A button added to the markup needs its own call here, or this code never sets its
		// visibility.
		ProcessButton("UserProfile.aspx", ref ImageButtonProfile);
		ProcessButton("UserList.aspx", ref ImageButtonUsers);
		ProcessButton("StickyList.aspx", ref ImageButtonSticky);
		ProcessButton("TemplateList.aspx", ref ImageButtonTemplate);
		ProcessButton("ManageTemplates.aspx", ref ImageManageTemplate);
		ProcessButton("ItemStatusList.aspx", ref ImageButtonStatus);
		ProcessButton("ItemCategoryList.aspx", ref ImageButtonCategory);
		ProcessButton("ItemUrgencyList.aspx", ref ImageButtonUrgency);
		ProcessButton("ItemImpactList.aspx", ref ImageButtonImpact);
		ProcessButton("ItemPriorityList.aspx", ref ImageButtonPriority);
		ProcessButton("HelpTopicList.aspx", ref ImageButtonHelpTopic);
		ProcessButton("RoleList.aspx", ref ImageButtonRoles);
		ProcessButton("FileUpload.aspx", ref ImageButtonFileUpload);
		ProcessButton("SlaList.aspx", ref ImageButtonSlas);
		ProcessButton("FaqList.aspx", ref ImageButtonFaq);
		ProcessButton("EmailConfigView.aspx", ref ImageButtonEmail);
		ProcessButton("SurveyList.aspx", ref ImageButtonSurvey);
		ProcessButton("HolidayList.aspx", ref ImageButtonHolidays);
		ProcessButton("ImportTicket.aspx", ref ImageButtonImportTicket);
		ProcessButton("ExportTicket.aspx", ref ImageButtonExportTicket);
		ProcessButton("ImportContact.aspx", ref ImageButtonImportContact);
		ProcessButton("ExportContact.aspx", ref ImageButtonExportContact);
		ProcessButton("SupportGroupList.aspx", ref ImageButtonSupportGroup);
		ProcessButton("LanguageList.aspx", ref ImageButtonLanguages);
		ProcessButton("PageList.aspx", ref ImageButtonPage);
		ProcessButton("PageSetting.aspx", ref ImageButtonSetting);
		ProcessButton("LicenseList.aspx", ref ImageButtonLicense);
		ProcessButton("BackupRestore.aspx", ref ImageButtonBackupRestore);
		ProcessButton("Calendar.aspx", ref ImageButtonCalendar);
		ProcessButton("UsageData.aspx", ref ImageButtonUsage);
		ProcessButton("RecreateDatabase.aspx", ref ImageButtonDatabase);
		ProcessButton("WizardProfile.aspx", ref ImageButtonWizard);
		ProcessButton("ADSettings.aspx", ref ImageButtonActiveDirectory);
		ProcessButton("ListCsvDataContact.aspx", ref ImageButtonCsvContact);
		ProcessButton("ListCsvDataTicket.aspx", ref ImageButtonCsvTicket);
		ProcessButton("ListResetItem.aspx", ref ImageButtonResetItem);
		ProcessButton("MobileMessages.aspx", ref ImageButtonMobileMessages);
		ProcessButton("AppLog.aspx", ref ImageButtonAppLog);
		ProcessButton("OrgUnitList.aspx", ref ImageButtonOrgUnits);
        ProcessButton("AutoreplyRuleList.aspx", ref ImageButtonAutoreplyRules);
	}

    /// <summary>
    /// Calls spUserCheckNewMessages with the session user id and the time of the last check, then
    /// moves that time to now, so the next call covers only the interval since. Example: a check at
    /// 10:00 stores 10:00; a check at 10:05 sends 10:00 and then stores 10:05.
    /// </summary>
    protected void CheckNewMessages()
    {
        // pull out the new messages on the inbox
        if ((int)Session["CheckMessages"] != 0)
        {
            // The (int) casts on CheckMessages and UserId throw if either key is missing or holds
            // another type.
            SqlConnection objConnection = GLOBAL.GetNewOpenConnection();
            SqlCommand objCommand = objConnection.CreateCommand();
            objCommand.CommandText = "exec spUserCheckNewMessages @ID, @UpdateDate";
            objCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int);
            objCommand.Parameters.Add("@UpdateDate", System.Data.SqlDbType.DateTime);
            objCommand.Parameters["@ID"].Value = (int)Session["UserId"];
            if (!GLOBAL.m_bOracle)
            {
                objCommand.Parameters["@UpdateDate"].Value = (DateTime)Session["UpdateMessageDate"];
            }
            else
            {
                objCommand.Parameters["@UpdateDate"].Value = (DateTime)Session["UpdateMessageDate"];
            }
            // ExecuteNonQuery discards any rows the procedure returns, so its effect shows only in
            // the database.
            objCommand.ExecuteNonQuery();
            objConnection.Close();

            // prepare the date for the next update
            Session["UpdateMessageDate"] = DateTime.Now.AddMinutes(0);
        }
    }

    /// <summary>
    /// Maps sUrl to a page id through GetUrlAccessPage and asks CRoles.ValidateAccess for read
    /// access with the session role and category. The result sets Visible, and an ASP.NET control
    /// with Visible false is not rendered at all.
    /// </summary>
    protected void ProcessButton(string sUrl, ref ImageButton oButton)
	{
		// RoleID goes through GetObjectInt, but CategoryId is unboxed directly, so CategoryId must
		// be stored in the session as an int.
		if (CRoles.ValidateAccess(
			GLOBAL.GetObjectInt(Session["RoleID"]), // user name is case insensitive
			(int)Session["CategoryId"],
			GLOBAL.GetUrlAccessPage(sUrl),
			0,
			CRoles.ACCESSTYPE_READ
			)) {
			oButton.Visible = true;
		} else {
			oButton.Visible = false;
		}
	}

	protected void ImageButtonSettings_Click(object sender, ImageClickEventArgs e)
	{
	}

	protected void ImageButtonReports_Click(object sender, ImageClickEventArgs e)
	{
		// Each handler below redirects to its page with a localized title in the query string.
		// UrlEncode keeps spaces and symbols in the resource text from breaking the URL, and the
		// target page's header shows the text in its Title label.
		Response.Redirect("ReportStatistics.aspx?title=" + Server.UrlEncode(Resource.Reports));
	}

	protected void ImageButtonCustomers_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Default.aspx?title=" + Server.UrlEncode(Resource.Customers));
	}

	protected void ImageButtonLogout_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("LogoutPage.aspx");
	}

	protected void ImageButtonProfile_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("UserProfile.aspx?title=" + Server.UrlEncode(Resource.Profile));
	}

	protected void ImageButtonUsers_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("UserList.aspx?title=" + Server.UrlEncode(Resource.Users));
	}

	protected void ImageButtonSticky_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("StickyList.aspx?title=" + Server.UrlEncode(Resource.Sticky_Notes));
	}

	protected void ImageButtonHelpTopic_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("HelpTopicList.aspx?title=" + Server.UrlEncode(Resource.Help_Topic));
	}

	protected void ImageButtonRoles_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("RoleList.aspx?title=" + Server.UrlEncode(Resource.Roles));
	}

	protected void ImageButtonFileUpload_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("FileUpload.aspx?title=" + Server.UrlEncode(Resource.File_Upload));
	}

	protected void ImageButtonSlas_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("SlaList.aspx?title=" + Server.UrlEncode(Resource.SLA));
	}

	protected void ImageButtonFaq_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("FaqList.aspx?title=" + Server.UrlEncode(Resource.FAQ));
	}

	protected void ImageButtonEmail_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("EmailConfigView.aspx?title=" + Server.UrlEncode(Resource.Email));
	}

	protected void ImageButtonTemplate_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("TemplateList.aspx?title=" + Server.UrlEncode(Resource.Templates));
	}

	protected void ImageManageTemplate_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ManageTemplates.aspx?title=" + Server.UrlEncode(Resource.ManageTemplate));
	}

	protected void ImageButtonStatus_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ItemStatusList.aspx?title=" + Server.UrlEncode(Resource.Statuses));
	}

	protected void ImageButtonCategory_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ItemCategoryList.aspx?title=" + Server.UrlEncode(Resource.Categories));
	}

	protected void ImageButtonUrgency_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ItemUrgencyList.aspx?title=" + Server.UrlEncode(Resource.Urgency));
	}

	protected void ImageButtonImpact_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ItemImpactList.aspx?title=" + Server.UrlEncode(Resource.Impact));
	}

	protected void ImageButtonPriority_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ItemPriorityList.aspx?title=" + Server.UrlEncode(Resource.Priority));
	}

    protected void ImageButtonFilter_Click(object sender, ImageClickEventArgs e)
    {
        // Opens the ticket filter panel and hides both refresh labels before showHide runs.
        panelTicketFilter.Visible = true;
        LabelRefreshFilter1.Visible = false;
        LabelRefreshFilter2.Visible = false;
        showHide();
    }

    protected void ButtonPopupFilter_Click(object sender, EventArgs e)
    {
        // This only reopens the panel, while ButtonPopupRefresh closes it; neither changes the
        // refresh labels.
        panelTicketFilter.Visible = true;
    }

    protected void ButtonPopupRefresh_Click(object sender, EventArgs e)
    {
        panelTicketFilter.Visible = false;
    }

    protected void showHide()
    {
    }

    protected void ImageButtonSurvey_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("SurveyList.aspx?title=" + Server.UrlEncode(Resource.Survey));
	}

	protected void ImageButtonHolidays_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("HolidayList.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonDatabase_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("RecreateDatabase.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonCalendar_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Calendar.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonSubcalendars_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Calendar.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonMysites_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Mysites.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonImportExport_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Calendar.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonManageTasks_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("Calendar.aspx?title=" + Server.UrlEncode(Resource.Holidays));
	}

	protected void ImageButtonImportTicket_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ImportTicket.aspx?title=" + Server.UrlEncode(Resource.ImportTickets));
	}

	protected void ImageButtonExportTicket_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ExportTicket.aspx?title=" + Server.UrlEncode(Resource.ExportTickets));
	}

	protected void ImageButtonImportContact_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ImportContact.aspx?title=" + Server.UrlEncode(Resource.ImportUsers));
	}

	protected void ImageButtonExportContact_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ExportContact.aspx?title=" + Server.UrlEncode(Resource.ExportUsers));
	}

	protected void ImageButtonSupportGroup_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("SupportGroupList.aspx?title=" + Server.UrlEncode(Resource.Support_Group));
	}

	protected void ImageButtonLanguages_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("LanguageList.aspx?title=" + Server.UrlEncode(Resource.Language));
	}

	protected void ImageButtonPage_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("PageList.aspx?title=" + Server.UrlEncode(Resource.EditPage));
	}

	protected void ImageButtonSetting_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("PageSetting.aspx?title=" + Server.UrlEncode(Resource.EditPage));
	}

	protected void ImageButtonBackupRestore_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("BackupRestore.aspx?title=" + Server.UrlEncode(Resource.Backup__Restore));
	}

	protected void ImageButtonLicense_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("LicenseList.aspx?title=" + Server.UrlEncode(Resource.License));
	}

    protected void ImageButtonAppLog_Click(object sender, ImageClickEventArgs e)
    {
        Response.Redirect("AppLog.aspx?title=" + Server.UrlEncode(Resource.Logs));
    }
    
    protected void ImageButtonUsage_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("UsageData.aspx?title=" + Server.UrlEncode(Resource.Usage_Data));
	}

	protected void ImageButtonWizard_Click(object sender, ImageClickEventArgs e)
	{
		// This title, like those for mobile messages, organizational units and auto reply rules,
		// is a fixed English string rather than a resource, so it is not translated.
		Response.Redirect("WizardProfile.aspx?title=Profile Wizard");
	}

	protected void ImageButtonActiveDirectory_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ADSettings.aspx?title=" + Server.UrlEncode(Resource.AD_Setting));
	}

	protected void ImageButtonCsvTicket_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ListCsvDataTicket.aspx?title=" + Server.UrlEncode(Resource.CSV_Files));
	}

	protected void ImageButtonCsvContact_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ListCsvDataContact.aspx?title=" + Server.UrlEncode(Resource.CSV_Files));
	}

	protected void ImageButtonResetItem_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("ListResetItem.aspx?title=" + Server.UrlEncode(Resource.Remove_Items_Data));
	}

	protected void ImageButtonMobileMessages_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("MobileMessages.aspx?title=Mobile Messages");
	}

	protected void ImageButtonOrgUnits_Click(object sender, ImageClickEventArgs e)
	{
		Response.Redirect("OrgUnitList.aspx?title=Organizational Units");
	}

    protected void ImageButtonAutoreplyRules_Click(object sender, ImageClickEventArgs e)
    {
        Response.Redirect("AutoreplyRuleList.aspx?title=Auto Reply Rules");
    }
}
