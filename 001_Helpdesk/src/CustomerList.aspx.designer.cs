// Controls of CustomerList that its compiled page class (ASP/CustomerList.aspx.designer.cs) declares.
public partial class CustomerList {
    protected global::System.Web.UI.WebControls.LinkButton Button_Close;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    protected global::MyGridView.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listcolumns_ascx ListColumns1;
    protected global::ASP.listfilter_ascx ListFilter;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.UpdatePanel OuterUpdatePanel;
    protected global::System.Web.UI.WebControls.TextBox SelectedCustomerID;
    protected global::System.Web.UI.WebControls.TextBox SelectedCustomerName;
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
}
