// Controls of _Default that its page (markup or compiled page class) declares and no designer file holds.
public partial class _Default {
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listheader_ascx ListHeaderNews;
    protected global::ASP.listheader_ascx ListHeaderOnlineUsers;
    protected global::System.Web.UI.WebControls.Table Table_OnlineUsers;
}
