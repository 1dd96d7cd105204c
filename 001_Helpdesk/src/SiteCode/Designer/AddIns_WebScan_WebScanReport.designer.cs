// Controls of AddIns_WebScan_WebScanReport that its page (WebScanReport.aspx) declares and no designer file holds.
public partial class AddIns_WebScan_WebScanReport {
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Button Button_ShowReport;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource2;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource3;
    protected global::System.Web.UI.WebControls.Label LabelHardware;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label LabelSoftware;
    protected global::System.Web.UI.WebControls.GridView GridView2;
    protected global::System.Web.UI.WebControls.Label LabelHotFixes;
    protected global::System.Web.UI.WebControls.GridView GridView3;
    protected global::System.Web.UI.WebControls.Panel PanelComment;
    protected global::System.Web.UI.WebControls.TextBox Note;
    protected global::System.Web.UI.WebControls.TextBox Email;
    protected global::System.Web.UI.WebControls.Button Save;
}
