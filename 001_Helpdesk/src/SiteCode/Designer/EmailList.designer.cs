// Controls of EmailList that its page (markup or compiled page class) declares and no designer file holds.
public partial class EmailList {
    protected global::System.Web.UI.WebControls.DropDownList AdminList;
    protected global::System.Web.UI.WebControls.Button Button_AssignTo;
    protected global::System.Web.UI.WebControls.Button Button_Close2;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_FromArchive;
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    protected global::System.Web.UI.WebControls.Button Button_Merge;
    protected global::System.Web.UI.WebControls.Button Button_ToArchive;
    protected global::AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;
    protected global::MyGridView.GridView GridView1;
    protected global::System.Web.UI.WebControls.ImageButton ImageExpandCollapse;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelAssignedTo;
    protected global::System.Web.UI.WebControls.Label LabelUpdate;
    protected global::ASP.listcolumns_ascx ListColumns1;
    protected global::ASP.listfilter_ascx ListFilter;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.UpdatePanel OuterUpdatePanel;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate0;
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
}
