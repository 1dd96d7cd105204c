/*
 * Opens the current job's attachment record set on every load and builds the attachment list only
 * on the first request, not on postbacks.
 */
using System;
using System.Reflection;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class attachments_ascx : UserControlBase
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // On a failed read, it logs and returns before building anything.
        if (!((PageBase)this.Page).OpenDataSet("spGetAttachmentListByJobID", new DBparams(DataAttributes.SQL_JID, PageBase.CurrentJobNumber)))
        {
            LogError(String.Format("Method:{0} Error reading record set",MethodInfo.GetCurrentMethod().Name));
            return; 
        }

        if (!IsPostBack)
        {
            BuildAttachments();
        }
    }
}
