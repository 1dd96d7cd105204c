// Controls of TeamPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class TeamPage {
    protected global::System.Web.UI.WebControls.Button Button_Add;
    protected global::System.Web.UI.WebControls.Button Button_Remove;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Leader;
    protected global::ASP.comments_ascx Comments;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Email;
    protected global::System.Web.UI.WebControls.GridView GridView_Members;
    protected global::System.Web.UI.WebControls.GridView GridView_NonMembers;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelDescription;
    protected global::System.Web.UI.WebControls.Label LabelEmail;
    protected global::System.Web.UI.WebControls.Label LabelMembers;
    protected global::System.Web.UI.WebControls.Label LabelName;
    protected global::System.Web.UI.WebControls.Label LabelOrgUnit;
    protected global::System.Web.UI.WebControls.Label LabelUsers;
    protected global::ASP.listfilter_ascx ListFilter;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource2;
    protected global::System.Web.UI.WebControls.DropDownList OrgUnitList;
    protected global::AjaxControlToolkit.TabContainer TabContainer1;
    protected global::AjaxControlToolkit.TabPanel TabPanelComments;
    protected global::AjaxControlToolkit.TabPanel TabPanelMembers;
    protected global::AjaxControlToolkit.TabPanel TabPanelTeam;
}
