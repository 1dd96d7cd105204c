// Controls of TemplateList that its page (markup or compiled page class) declares and no designer file holds.
public partial class TemplateList {
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    protected global::System.Web.UI.WebControls.Button Button_InsertCopy;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_OrgUnitList;
    protected global::AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.ImageButton ImageExpandCollapse;
    protected global::System.Web.UI.WebControls.Label LabelUpdate;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.DropDownList OrgUnitList;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate0;
}
