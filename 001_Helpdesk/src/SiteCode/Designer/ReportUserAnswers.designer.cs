// Controls of ReportUserAnswers that its page (markup or compiled page class) declares and no designer file holds.
public partial class ReportUserAnswers {
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart1;
    protected global::System.Web.UI.DataVisualization.Charting.Chart Chart2;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.GridView GridView2;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelMonth;
    protected global::System.Web.UI.WebControls.Label LabelUser;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.DropDownList Month;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource2;
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
    protected global::System.Web.UI.WebControls.DropDownList UserList;
    protected global::System.Web.UI.WebControls.HiddenField sCmd1;
}
