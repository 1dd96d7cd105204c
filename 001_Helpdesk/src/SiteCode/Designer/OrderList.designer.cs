// Controls of OrderList that its page (markup or compiled page class) declares and no designer file holds.
public partial class OrderList {
    protected global::System.Web.UI.WebControls.DropDownList AdminList;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_DeleteConfirms;
    protected global::System.Web.UI.WebControls.Button Button_FromArchive;
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    protected global::System.Web.UI.WebControls.Button Button_Stock;
    protected global::System.Web.UI.WebControls.Button Button_ToArchive;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Admin;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Category;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Status;
    protected global::MyGridView.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listcolumns_ascx ListColumns1;
    protected global::ASP.listfilter_ascx ListFilter;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate0;
    protected global::System.Web.UI.WebControls.DropDownList StatusList;
}
