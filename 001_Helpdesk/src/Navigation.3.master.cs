/*
 * Master page code that fills the header logo from app settings and, for group, admin and
 * master-admin users, fills a combo box of groups and customers from stored procedures. Choosing
 * an entry stores the chosen group or customer ID in session and on the page object, then reloads
 * the current path so the page rebuilds with it. A quick-add box looks up a customer by exact
 * name, stores its ID the same way and opens a new ticket on the page that matches the user type.
 * The edit-login link marks the session before leaving for account creation.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Reflection;
using System.Data.SqlClient;

public partial class Navigation : System.Web.UI.MasterPage
{
    protected void Page_Load(object sender, EventArgs e)
    {

        // Users who fail validation get no combo box, and the logo settings are left unset for
        // them.
        if ( ((PageBase)this.Page).ValidateUser() )
        {
            var pageBase = ((PageBase)this.Page);

            UserComboBox.Items.Clear();
            // The logo image, link and tooltip come from app settings on every validated request,
            // postbacks included.
            PageLogowithURL.ImageUrl = pageBase.GetAppSetting(DataAttributes.APP_LOGO_IMAGE_URL);
            PageLogowithURL.PostBackUrl = pageBase.GetAppSetting(DataAttributes.APP_LOGO_LINK_URL);
            PageLogowithURL.ToolTip = pageBase.GetAppSetting(DataAttributes.APP_LOGO_ALT);
            if (!IsPostBack)
            {   
                var user = pageBase.CurrentUser;
                if (user != null)
                {
                    // Public users get nothing added, so the combo stays empty after the clear
                    // above.
                    if(!user.UserPublic)
                    {
                        switch (user.UserType)
                        {
                            // Group and admin users see only the group list; each item shows the
                            // company name and carries the admin ID as its value.
                            case "GROUP":
                            case "ADMIN":
                                {
                                    if (pageBase.OpenDataSet("spGetGroupList"))
                                    {
                                        while (pageBase.CurrentDataReader.Read())
                                        {
                                            // add text to the default list
                                            ListItem newAdminCompany = new ListItem();
                                            newAdminCompany.Text = pageBase.CurrentDataReader[DataAttributes.ADMIN_COMPANY].ToString();
                                            newAdminCompany.Value = pageBase.CurrentDataReader[DataAttributes.ADMIN_ID].ToString();
                                            UserComboBox.Items.Add(newAdminCompany);
                                        }
                                    }
                                    // The bracketed count and the highlight colour appear only
                                    // when at least one entry was loaded; for example, three
                                    // groups show "(3)".
                                    if (pageBase.IntegerDefault(UserComboBox.Items.Count, 0) > 0)
                                    {
                                        UserComboBox.BackColor = pageBase.GetBackgroundColor();
                                        CompanyCounter.Text = "(" + Convert.ToString(UserComboBox.Items.Count) + ")";
                                    }
                                    break;
                                }
                            // Master admins get groups first and then customers in one list. Group
                            // items carry admin IDs and customer items carry customer IDs, and
                            // OnSelectedChanged tells them apart by comparing the value with the
                            // verification break point.
                            case "ADMIN_MASTER":
                                {
                                    if (pageBase.OpenDataSet("spGetGroupList"))
                                    {
                                        while (pageBase.CurrentDataReader.Read())
                                        {
                                            // add text to the default list
                                            ListItem newAdminCompany = new ListItem();                                            
                                            newAdminCompany.Text = pageBase.CurrentDataReader[DataAttributes.ADMIN_COMPANY].ToString();
                                            newAdminCompany.Value = pageBase.CurrentDataReader[DataAttributes.ADMIN_ID].ToString();
                                            UserComboBox.Items.Add(newAdminCompany);
                                        }

                                    }

                                    if (pageBase.OpenDataSet("spGetCustomerList"))
                                    {
                                        while (pageBase.CurrentDataReader.Read())
                                        {
                                            // add text to the default list
                                            ListItem newAdminCompany = new ListItem();
                                            newAdminCompany.Text = pageBase.CurrentDataReader[DataAttributes.ADMIN_COMPANY].ToString();
                                            newAdminCompany.Value = pageBase.CurrentDataReader[DataAttributes.CUSTOMER_ID].ToString();
                                            UserComboBox.Items.Add(newAdminCompany);
                                        }
                                    }
                                    if (pageBase.IntegerDefault(UserComboBox.Items.Count, 0) > 0)
                                    {
                                        UserComboBox.BackColor = pageBase.GetBackgroundColor();
                                        CompanyCounter.Text = "(" + Convert.ToString(UserComboBox.Items.Count) + ")";
                                    }
                                    break;
                                }
                            // Any other user type has no group choice, so the combo is hidden.
                            default:
                                {
                                    UserComboBox.Visible = false;
                                    break;
                                }
                        }
                    }
                }
                else
                {
                    // With no current user there is nothing to choose, so the combo is hidden.
                    UserComboBox.Visible = false;
                }
            }
        }
        else
        {
            UserComboBox.Visible = false;
        }     
    }

    /// <summary>
    /// A failed read of the customer list shows a configuration error and keeps the user on the
    /// page.
    /// </summary>
    protected void OnQuickAddTextChanged(object sender, EventArgs e)
    {
        LogDebug(String.Format("Method:{0}",MethodInfo.GetCurrentMethod().Name));
        
        if (!((PageBase)this.Page).OpenDataSet("spGetCustomerList"))
        {
            DisplayErrorMessageLabel(TranslateSQLErrorMessage(@"BadURLConfiguration"), LogType.LOG_ERROR, @"BadURLConfiguration",true);   
            return;
        }

        bool found=false;
        while (((PageBase)this.Page).CurrentDataReader.Read())
        {
            // Names are compared with case-sensitive string equality, and the scan stops at the
            // first match.
            if (((PageBase)this.Page).CurrentDataReader["CUSTOMER_NAME"].ToString() == QuickAdd.Text)
            {
                ((PageBase)this.Page).CurrentCustomerID    = Convert.ToInt32(((PageBase)this.Page).CurrentDataReader["CUSTOMER_ID"].ToString());
                // The ID is kept on the page object and under the same session key that the job
                // page sets and clears when a customer is chosen.
                Session["CustomerID"]                      = ((PageBase)this.Page).CurrentCustomerID;
                found = true;
                break;
            }
        }

        if (found == true)
        {
            // this will stop the page from navigating
            QuickAdd.ErrorMessage = null;

            // success goto the page and tell it to create a new ticket
            // between the custom job page and the main page I don't want to log this data its just 
            // noise. So since the page is small and not many pages have master pages just duplicated
            // the code.
            if (((PageBase)this.Page).CurrentUser.UserType == PageBase.C_USER_CUSTOMER)
            {
                // Customers go to the customer job page and everyone else to the full job page.
                // The query string has no id key, so JobPage's Page_Load takes its new-ticket
                // branch.
                Response.Redirect("CustomJobPage.aspx?New");
            }
            else
            {
                Response.Redirect("JobPage.aspx?New");
            }
        }
        else
        {
            // With no match the user stays on the page, and the warning includes the typed text.
            DisplayWarningMessageLabel(Resources.Resource.No_Customer_Found_Check_Spelling, LogType.LOG_WARNING, QuickAdd.Text);
        }
    }

    protected void OnSelectedChanged(object sender, EventArgs e)    
    {
        LogDebug(String.Format("Method:{0}",MethodInfo.GetCurrentMethod().Name));
        
        // Only group, admin and master-admin types change anything; any other type just reloads.
        switch (((PageBase)this.Page).CurrentUser.UserType)
        {
            case "GROUP":
            case "ADMIN":
            {
                ((PageBase)this.Page).CurrentGroupID = StringToInt(UserComboBox.SelectedValue);
                Session["GroupID"] = ((PageBase)this.Page).CurrentGroupID;
                break;
            }
            case "ADMIN_MASTER":
            {
                // For master admins the value's size decides its kind. Below the break point it is
                // a group ID, and the customer resets to the group default. At or above it, the
                // break point is subtracted to give the customer ID (break point plus 12 gives
                // customer 12), and the group resets to the default.
                if (StringToInt(UserComboBox.SelectedValue) < (int)C_VERIFICATION.VERIFY_ADMIN_CUSTOMER_BREAK_POINT)
                {
                    ((PageBase)this.Page).CurrentGroupID = StringToInt(UserComboBox.SelectedValue);
                    Session["GroupID"] = ((PageBase)this.Page).CurrentGroupID;
                    Session["CustomerID"] = (int)C_SETTINGS.GROUP_DEFAULT;
                }
                else
                {
                    Session["CustomerID"] = ((PageBase)this.Page).CurrentCustomerID = StringToInt(UserComboBox.SelectedValue) - (int)C_VERIFICATION.VERIFY_ADMIN_CUSTOMER_BREAK_POINT;
                    Session["GroupID"] = ((PageBase)this.Page).CurrentGroupID = (int)C_SETTINGS.GROUP_DEFAULT;
                }

                break;
            }
        }

        // Reloads the same path without its query string, so the page is fetched fresh rather than
        // posted back and rebuilds from the new session values.
        Response.Redirect(Request.Path);
    }

    protected void OnEditLogin(object sender, EventArgs e)
    {
        // The session value is written before the redirect because the redirect ends this request.
        Session["user_logon"] = "New"; // for create
        Response.Redirect("CreateLoginPage.aspx"); 
    }
}
