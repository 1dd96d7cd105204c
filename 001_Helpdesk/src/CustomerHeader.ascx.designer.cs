public partial class CustomerHeader {
    
    /// <summary>
    /// CustomerPageLink control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor CustomerPageLink;
    
    /// <summary>
    /// CustomersTicketsLink control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor CustomersTicketsLink;
    
    /// <summary>
    /// CustomersEmailsLink control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor CustomersEmailsLink;
    
    /// <summary>
    /// LicensesLink control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor LicensesLink;

    protected override void FrameworkInitialize()
    {
        base.FrameworkInitialize();
        BuildLayout();
    }

    /// <summary>
    /// Builds the navigation bar: one table row with the four links separated by " | ".
    /// </summary>
    private void BuildLayout()
    {
        CustomerPageLink = CreateLink("CustomerPageLink", "CustomerPage.aspx", "Customer");
        CustomersTicketsLink = CreateLink("CustomersTicketsLink", "TicketList.aspx", "Tickets");
        CustomersEmailsLink = CreateLink("CustomersEmailsLink", "EmailList.aspx", "Emails");
        LicensesLink = CreateLink("LicensesLink", "AddIns/Licenses/Default.aspx", "Licenses");

        Controls.Add(new global::System.Web.UI.LiteralControl("\r\n<table width=\"100%\" border=\"0\" cellspacing=\"0\" cellpadding=\"0\">\r\n\t<tr>\r\n\t\t<td>\r\n\t\t\t"));
        Controls.Add(CustomerPageLink);
        Controls.Add(new global::System.Web.UI.LiteralControl(" | \r\n\t\t\t"));
        Controls.Add(CustomersTicketsLink);
        Controls.Add(new global::System.Web.UI.LiteralControl(" | \r\n\t\t\t"));
        Controls.Add(CustomersEmailsLink);
        Controls.Add(new global::System.Web.UI.LiteralControl(" | \r\n\t\t\t"));
        Controls.Add(LicensesLink);
        Controls.Add(new global::System.Web.UI.LiteralControl("\r\n\t\t</td>\r\n\t</tr>\r\n</table>"));
    }

    private static global::System.Web.UI.HtmlControls.HtmlAnchor CreateLink(string id, string href, string text)
    {
        global::System.Web.UI.HtmlControls.HtmlAnchor link = new global::System.Web.UI.HtmlControls.HtmlAnchor();
        link.ID = id;
        link.HRef = href;
        link.Controls.Add(new global::System.Web.UI.LiteralControl(text));
        return link;
    }
}
