/*
 * Tags the four filter links with the kind of update each selects, then shows the current job's
 * comments, on the first request only.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class comments_ascx : UserControlBase
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            LinkButtonAllUpdates.CommandArgument = "ALL";
            LinkButtonEmailsOnly.CommandArgument = "EMAIL";
            LinkButtonTicketNotesOnly.CommandArgument = "TICKETS";
            LinkButtonInternalNotesOnly.CommandArgument = "INTERNAL";

            // A job number of zero or less means no job is open, so nothing is shown.
            if (PageBase.CurrentJobNumber > 0)
            {
                DisplayComments(PageBase.CurrentJobNumber);
            }
        }   
    }
}
