/*
 * Shows the event log for the current job on the first request, and only when a job number above
 * zero is set.
 */
using System;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class logging_ascx : UserControlBase
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (PageBase.CurrentJobNumber > 0)
        {
            if (!IsPostBack)
            {
                DisplayEventLog();
            }
        }
    }
}
