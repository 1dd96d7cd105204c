// Controls of ListFilter.ascx (built by ASP.listfilter_ascx).
public partial class ListFilter {
    protected global::System.Web.UI.WebControls.Panel PanelHeader;
    protected global::System.Web.UI.WebControls.Label LabelFilter;
    protected global::System.Web.UI.WebControls.Label LabelValue;
    protected global::System.Web.UI.WebControls.Panel PanelControls;
    protected global::AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;
}
