// Controls of ReportTickets that its page (markup or compiled page class) declares and no designer file holds.
public partial class ReportTickets {
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart1;
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart2_1;
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart2_2;
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart3_1;
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart3_2;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.GridView GridView2;
    protected global::System.Web.UI.WebControls.GridView GridView3;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCategory;
    protected global::System.Web.UI.WebControls.Label LabelChart1;
    protected global::System.Web.UI.WebControls.Label LabelStatus;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.DropDownList Month;
}
