// Controls of AddIns_UnknownSoftware_UnknownSoftware that its page (UnknownSoftware.aspx) declares and no designer file holds.
public partial class AddIns_UnknownSoftware_UnknownSoftware {
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Label LabelWait;
    protected global::System.Web.UI.WebControls.Label LabelInformation;
}
