/*
 * Column chooser: on first load it uppercases its title and enables OK only if the session's role
 * may modify list views. OK asks the grid in g to save its columns.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class ListColumns : System.Web.UI.UserControl
{
    #region Public Declarations
    /// <summary>
    /// Must be set by the hosting page before a postback; Button_OK_Click calls SaveColumns on it.
    /// </summary>
    public MyGridView.GridView g;
    #endregion

    protected void Page_Load(object sender, System.EventArgs e)
    {
        if (IsPostBack == false)
        {
            LabelColumns.Text = LabelColumns.Text.ToUpper();

            //pokud není povoleno přidat tak nemůže kopírovat
            Button_OK.Enabled = CRoles.ValidateAccess(GLOBAL.GetObjectInt(this.Session["RoleID"]), (int)GLOBAL.AssetTypes.pohled, (int)GLOBAL.AssetState.Default, (int)GLOBAL.Objects.ListView, (int) GLOBAL.AccessType.Modify);
        }
    }

    protected void Button_OK_Click(object sender, System.EventArgs e)
    {
        g.SaveColumns();
    }
}
