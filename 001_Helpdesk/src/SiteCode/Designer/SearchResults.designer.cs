// Controls of SearchResults that its page (markup or compiled page class) declares and no designer file holds.
public partial class SearchResults {
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listheader_ascx ListHeader1;
}
