// Controls of RulePage (RulePage.aspx) that its code-behind uses.
public partial class RulePage
{
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.CheckBox Active;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.TextBox StartDate;
    protected global::System.Web.UI.WebControls.TextBox EndDate;
    protected global::System.Web.UI.WebControls.DropDownList SourceTableList;
    protected global::System.Web.UI.WebControls.CheckBoxList SourceAction;
    protected global::System.Web.UI.WebControls.TextBox SourceColumnsUpdated;
    protected global::System.Web.UI.WebControls.TextBox SourceSql;
    protected global::System.Web.UI.WebControls.CheckBoxList DestAction;
    protected global::System.Web.UI.WebControls.DropDownList DestinationTableList;
    protected global::System.Web.UI.WebControls.TextBox DestinationSql;
    protected global::System.Web.UI.WebControls.DropDownList UserList;
    protected global::System.Web.UI.WebControls.DropDownList TeamList;
    protected global::System.Web.UI.WebControls.DropDownList OrgUnitList;
    protected global::System.Web.UI.WebControls.DropDownList TemplateList;
    protected global::System.Web.UI.WebControls.Button Button_ShowTemplate;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
}
