// Controls of ReportKP3 that its page (markup or compiled page class) declares and no designer file holds.
public partial class ReportKP3 {
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
    protected global::System.Web.UI.WebControls.DropDownList UserList;
}
