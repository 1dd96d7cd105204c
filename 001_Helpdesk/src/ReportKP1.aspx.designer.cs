using System.Resources;
using System.Web;
using System.Web.Profile;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.DynamicData;
using System.Web.UI.WebControls.WebParts;


/// <summary>
/// Tchnyt sovm tdy.
/// </summary>
/// <remarks>
/// Toto pole je generovno automaticky.
/// </remarks>
public partial class ReportKP1 : global::System.Web.SessionState.IRequiresSessionState {
    /// <summary>
    /// Ovldac ListHeader1.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::ASP.listheader_ascx ListHeader1;
    
    /// <summary>
    /// Ovldac SystemList.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList SystemList;
    
    /// <summary>
    /// Ovldac RoleList.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList RoleList;
    
    /// <summary>
    /// Ovldac CascadingDropDownSystemList.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::AjaxControlToolkit.CascadingDropDown CascadingDropDownSystemList;
    
    /// <summary>
    /// Ovldac CascadingDropDownRoleList.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::AjaxControlToolkit.CascadingDropDown CascadingDropDownRoleList;
    
    /// <summary>
    /// Ovldac RoleList2.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.ListBox RoleList2;
    
    /// <summary>
    /// Ovldac Button_OK.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Button Button_OK;
    
    /// <summary>
    /// Ovldac Button_Export.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Button Button_Export;
    
    /// <summary>
    /// Ovldac ObjectDataSource1.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    
    /// <summary>
    /// Ovldac GridView1.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.WebControls.GridView GridView1;
    
    /// <summary>
    /// Ovldac UpdatePanel1.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    
    /// <summary>
    /// Ovldac UpdateProgress1.
    /// </summary>
    /// <remarks>
    /// Toto pole je generovno automaticky.
    /// </remarks>
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
    
    /// <summary>
    /// Vlastnost Profile.
    /// </summary>
    /// <remarks>
    /// Automaticky vytvoen vlastnost typizovanho profilu.
    /// </remarks>
    protected global::System.Web.Profile.DefaultProfile Profile {
        get {
            return ((global::System.Web.Profile.DefaultProfile)(this.Context.Profile));
        }
    }
    
    /// <summary>
    /// Vlastnost ApplicationInstance.
    /// </summary>
    /// <remarks>
    /// Vlastnost poskytuje pomoc pro snadnj pstup k instanci tdy aplikace zkompilovan v souboru global.asax.
    /// </remarks>
    protected global::ASP.global_asax ApplicationInstance {
        get {
            return ((global::ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }
}
