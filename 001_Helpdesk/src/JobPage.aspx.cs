/*
 * Code-behind for the ticket edit page. On first load it checks the user, opens an existing ticket
 * from the id query value or prepares a new one, and hides the save actions when no company is
 * set. Saving checks status, finish date and customer, then inserts or updates the ticket through
 * stored procedures. It then either deletes the original ticket or links the saved ticket as a
 * child of the parent, and refills the form. Insert-child saves first, records the saved ticket as
 * the parent and reopens the page empty, so the next save links to it. Customer search rows set
 * the customer name and the session customer ID.
 */
using System;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Reflection;

public partial class JobPage : PageBase
{
    /// <summary>
    /// Set only when Button_Save_Click runs to its end. Button_InsertChild_Click reads it to tell a
    /// finished save from one that returned early. The page object is created for each request, so
    /// it starts false.
    /// </summary>
    private bool saveCompleted;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            // Failed validation redirects to the login page, and the redirect ends the request
            // before any ticket is loaded.
            if (!ValidateUser())
            {
                Response.Redirect("LoginPage.aspx");
            }
            else
            {
                if (Request.QueryString[@"id"] != null)
                {
                    // The id must be an integer string, because Convert.ToInt32 throws a
                    // FormatException for anything else.
                    CurrentJobNumber = Convert.ToInt32(Request.QueryString[@"id"]);

                    if (!ValidateViewTicket())
                    {
                        // Users not allowed to view this ticket are sent away: customers go to the
                        // customer job page for the same id, everyone else to the unauthorized
                        // page. The redirect ends the request, so the loads below never run for
                        // them.
                        switch (CurrentUser.UserSubType)
                        {
                            case C_USER_CUSTOMER:
                            {
                                Response.Redirect("CustomJobPage.aspx?id=" + CurrentJobNumber);
                                break;
                            }
                            default:
                            {
                                Response.Redirect("UnauthorizedJobPage.aspx");
                                break;
                            }
                        }
                    }

                    // set return to original URL
                    PageBase.SetReferringPage();

                    // get the lists
                    BuildLists();

                    // set the tickets lable
                    FillLabels();

                    // show the searches if they exists
                    ShowSearches();

                    // set focus on the subject
                    this.Subject.Focus();
                }
                else
                {
                    // get the list
                    BuildLists();

                    // if we are not working on existing ticket then mark 
                    // the creator as the current logged on user
                    this.LabelLoggedByName.Text = base.GetCurrentLoggedOn();

                    // since this is new it would have already been assigned to the group so these should be disabled
                    // When a new ticket is created the ADMIN_ID needs to NULL
                    this.ClearAdminIDControls();
                    // A new ticket shows the server's local time as its creation time.
                    this.LabelCreated.Text = DateTime.Now.ToString();
                    this.FillLabels();

                    // set focus on the subject since this is a new ticket
                    this.Subject.Focus();
                }

                // Without a company number the ticket cannot be saved, so both save buttons are
                // hidden and a warning is shown.
                if (GetCurrentCompanyNumber() == 0)
                {
                    Button_Save.Visible = false;
                    Button_InsertChild.Visible = false;
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"No_Company_Defind"), LogType.LOG_WARNING, @"No_Company_Defind");
                }

                // enable delete option
                if (null != CurrentUser)
                {
                    // Only admin-type users see the option to delete the original ticket; with no
                    // user it stays hidden.
                    this.chkDeleteOriginalTicket.Visible = CurrentUser.UserType == C_USER_ADMIN;
                }
                else
                {
                    this.chkDeleteOriginalTicket.Visible = false;
                }
            }
        }
    }

    #region control building
    /// <summary>
    /// Runs only when the page validators pass. Each failed step shows a translated error and
    /// returns, which leaves the form as entered and saveCompleted false.
    /// </summary>
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        LogDebug(String.Format("Method:{0}", MethodInfo.GetCurrentMethod().Name));

        if (Page.IsValid)
        {
            // Confirm the date is set for finished
            if (StatusList.SelectedValue == Convert.ToString((int)C_STATUS.STATUS_CLOSED) ||
                StatusList.SelectedValue == Convert.ToString((int)C_STATUS.STATUS_RESOLVED))
            {
                // A closed or resolved status needs a finish date; for example, Resolved with an
                // empty date stops here.
                if (DateFinished.Text.Length == 0)
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"DateFinishBlank"), LogType.LOG_WARNING, @"DateFinishBlank");
                    return;
                }
            }

            // form was valid
            int CustomerID = 0;
            DataRow currentAdmin;
            // The customer lookup runs only when a name is entered; an empty name leaves
            // CustomerID at 0.
            if (CustomerName.Text.Length > 0)
            {
                if (!OpenDataSet(@"spGetCustomerID", CurrentCommand, CurrentDataReader))
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"CustomerIDNotFound"), LogType.LOG_WARNING, @"CustomerIDNotFound");
                    return;
                }
                // Each row overwrites CustomerID, so the last row wins; no rows leaves it at 0.
                while (CurrentDataReader.Read())
                {
                    CustomerID = StringToInt(CurrentDataReader[@"CUSTOMER_ID"]);
                }
            }

            // Staff users must resolve a customer, but customer users may save with CustomerID 0.
            if (CurrentUser.UserType != C_USER_CUSTOMER)
            {
                if (CustomerID == 0)
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"CustomerMustBeSet"), LogType.LOG_WARNING, @"CustomerMustBeSet");
                    return;
                }
            }

            currentAdmin = OverrideCurrentAdmin(CustomerID);

            // verify that the body is not empty if it is then copy the subject into the body
            HiddenBodyData.Value = Body.Value.Trim();
            // An empty or whitespace-only body is replaced by the subject text, so a blank body is
            // saved as the subject.
            if (HiddenBodyData.Value.Length == 0)
            {
                HiddenBodyData.Value = Subject.Text;
            }

            //INSERT NEW JOB OR UPDATE
            if (LabelHiddenFieldJobNumber.Value == "New Ticket")
            {
                // The hidden field holds the literal "New Ticket" until an insert. The insert
                // writes the new TICKET_NUMBER into it, so any later save of this form takes the
                // update path.
                if (!OpenDataSet(@"spInsertJob", CurrentCommand, CurrentDataReader))
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"InsertFailed"), LogType.LOG_DATABASE, @"InsertFailed");
                    return;
                }

                while (CurrentDataReader.Read())
                {
                    LabelHiddenFieldJobNumber.Value = CurrentDataReader[@"TICKET_NUMBER"].ToString();
                    JobLogEx(CurrentDataReader, LogType.LOG_INFORMATION, "New Ticket Added");
                }
            }
            else
            {
                if (!OpenDataSet(@"spUpdateJob", CurrentCommand, CurrentDataReader))
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"InsertFailed"), LogType.LOG_DATABASE, @"InsertFailed");
                    return;
                }

                while (CurrentDataReader.Read())
                {
                    // A failed log write for one row shows an error but still moves on to the next
                    // row.
                    if (JobLog(CurrentDataReader) == C_FAILED)
                    {
                        ErrorMessageLabel(TranslateSQLErrorMessage(@"JobLogFailure"), LogType.LOG_DATABASE, @"JobLogFailure");
                        continue;
                    }
                    // A null LOG_COUNT logs nothing more. A count above 1 is logged as a number (3
                    // gives "3 Updated"); otherwise "Ticket Updated" is logged.
                    if (CurrentDataReader["LOG_COUNT"] != System.DBNull.Value)
                    {
                        if (StringToInt(CurrentDataReader["LOG_COUNT"]) > 1)
                        {
                            JobLogEx(CurrentDataReader, LogType.LOG_INFORMATION, String.Format("{0} Updated", StringToInt(CurrentDataReader["LOG_COUNT"])));
                        }
                        else
                        {
                            JobLogEx(CurrentDataReader, LogType.LOG_INFORMATION, "Ticket Updated");
                        }
                    }
                }
            }

            // With the delete box ticked, work happens only when a parent ticket number is set.
            // Otherwise nothing is deleted and the save goes on to refill the form.
            if (this.chkDeleteOriginalTicket.Checked)
            {
                if (ParentJobNumber != 0)
                {
                    LogDebug(@"Delete Record");

                    if (this.chkDeleteOriginalTicket.Checked)
                    {
                        if (null != CurrentUser)
                        {
                            // Only admin-type or master users reach the delete call; others fall
                            // through to the reset and redirect without deleting.
                            if (CurrentUser.UserType == C_USER_ADMIN || CurrentUser.UserMaster)
                            {
                                if (!OpenDataSet(@"spAdminDeleteJob", CurrentCommand, CurrentDataReader, new DBparams[] { new DBparams(@"@ADMIN_ID", System.Data.SqlDbType.Int, ParentJobNumber) }))
                                {
                                    ErrorMessageLabel(TranslateSQLErrorMessage(@"DataDeleteFailed"), LogType.LOG_DATABASE, @"DataDeleteFailed");
                                    return;
                                }

                                while (CurrentDataReader.Read())
                                {
                                    JobLogEx(CurrentDataReader, LogType.LOG_INFORMATION, String.Format(@"{0}:{1} Deleted", DataAttributes.TICKET, ParentJobNumber));
                                }
                            }
                        }
                    }

                    // reset the checkbox and the deleted parent
                    chkDeleteOriginalTicket.Checked = false;
                    // The reset and the redirect to the job list happen whether or not the delete
                    // ran. Clearing ParentJobNumber keeps a later save from acting on the same
                    // parent.
                    ParentJobNumber = 0;

                    // redirect to the job list
                    Response.Redirect(String.Format(@"JobList.aspx"));
                }
            }
            else if (ParentJobNumber != 0)
            {
                // Public users cannot link tickets, so the save returns with the parent number
                // still set.
                if (CurrentUser.UserPublic == true)
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"CannotLinkTickets"), LogType.LOG_DEBUG, @"CannotLinkTickets");
                    return;
                }

                // connect child relationship
                if (!OpenDataSet(@"spInsertParent", CurrentCommand, CurrentDataReader))
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"InsertFailed"), LogType.LOG_DATABASE, @"InsertFailed");
                    return;
                }
                // no need to process the data

                // close the tickets
                if (!OpenDataSetChildren(@"spCloseParentJob"))
                {
                    ErrorMessageLabel(TranslateSQLErrorMessage(@"UpdateFailed"), LogType.LOG_DATABASE, @"UpdateFailed");
                    return;
                }
                // no need to process the data

                // reset the parent ticket number to nothing
                ParentJobNumber = 0;

                // we changed the name to the parent tickets name so we need to set it back
                BuildLists();
                FillLabels();
            }

            // Reloads the form from the stored ticket before marking the save finished.
            BuildJobFillFromJobID();
            saveCompleted = true;
        }
    }

    /// <summary>
    /// Runs a full save first and stops if that save returned early or left the page invalid. On
    /// success the saved ticket's number becomes ParentJobNumber. The redirect without an id then
    /// opens a new ticket, and its save links it to that parent; for example, saving ticket 42 and
    /// reopening gives a new ticket that becomes 42's child.
    /// </summary>
    protected void Button_InsertChild_Click(object sender, EventArgs e)
    {
        LogDebug(String.Format("Method:{0}", MethodInfo.GetCurrentMethod().Name));

        // save the form then do a new which will set up the parent data
        if (Page.IsValid)
        {
            // Null arguments are acceptable here because Button_Save_Click never reads sender or
            // e.
            Button_Save_Click(null, null);

            if (!Page.IsValid)
            {
                ErrorMessageLabel(TranslateSQLErrorMessage(@"PageIsInvalid"), LogType.LOG_DATABASE, @"PageIsInvalid");
                return;
            }

            if (!saveCompleted)
            {
                return;
            }
        }
        else
        {
            return;
        }

        // set the parent job id 
        ParentJobNumber = StringToInt(LabelHiddenFieldJobNumber.Value);

        // do a new which will build from the parent id
        Response.Redirect("JobPage.aspx");
    }

    #endregion

    #region customer searching
    protected void GridViewCustomers_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Header and footer rows have no checkbox, so only data rows get the client click handler,
        // which is passed the checkbox's client ID.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            Control ctrl = e.Row.FindControl("chkSelect");
            ((CheckBox)ctrl).Attributes.Add("onclick", "OnClickCheckBox('" + ctrl.ClientID + "')");
        }
    }

    protected void ButtonClearCustomer_Click(object sender, EventArgs e)
    {
        LogDebug(String.Format("Method:{0}", MethodInfo.GetCurrentMethod().Name));

        // Clears both the session customer and the displayed name, so the next save sees no
        // customer.
        HttpContext.Current.Session["CustomerID"] = null;
        CustomerName.Text = String.Empty;
    }

    protected void Button_SetCustomer_Click(object sender, EventArgs e)
    {
        LogDebug(String.Format("Method:{0}", MethodInfo.GetCurrentMethod().Name));

        // Each checked row writes the session value and the name in turn, so with several rows
        // checked the last one wins. With none checked, the previous customer stays.
        foreach (GridViewRow row in GridViewCustomers.Rows)
        {
            if (((CheckBox)row.FindControl("chkSelect")).Checked)
            {
                HttpContext.Current.Session["CustomerID"] = GridViewCustomers.DataKeys[row.RowIndex].Value;
                // The session keeps the raw data key, while the displayed name is looked up from
                // its integer form.
                CustomerName.Text = CustomerNameOf(StringToInt(GridViewCustomers.DataKeys[row.RowIndex].Value));
            }
        }
    }

    #endregion

}
