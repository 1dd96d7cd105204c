using System;
using System.Web.UI;
using System.Web.UI.HtmlControls;

// Code-behind of the e-mail list's header (ASP.emaillistheader_ascx, ASP/EmailListHeader.ascx.designer.cs):
// links to the list by type (EmailList.aspx?Type=...); the link of the type shown stands out.
public partial class EmailListHeader : System.Web.UI.UserControl
{
    protected HtmlAnchor NewLink;
    protected HtmlAnchor ReceivedLink;
    protected HtmlAnchor SentLink;
    protected HtmlAnchor AllLink;
    protected HtmlAnchor DraftsLink;

    protected void Page_Load(object sender, EventArgs e)
    {
        string sType = GLOBAL.GetObjectString(Request.QueryString["Type"]);
        HtmlAnchor current = AllLink;
        foreach (HtmlAnchor link in new HtmlAnchor[] { NewLink, ReceivedLink, SentLink, DraftsLink })
        {
            if (link.HRef.EndsWith("Type=" + sType, StringComparison.OrdinalIgnoreCase))
            {
                current = link;
            }
        }
        current.Style["font-weight"] = "bold";
    }
}
