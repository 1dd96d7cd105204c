namespace Helpdesk.Helpdesk
{
    public partial class pc_addeditrepair
    {
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.DropDownList ddl_assettype;
        protected global::System.Web.UI.WebControls.TextBox txt_assetname;
        protected global::System.Web.UI.WebControls.CheckBoxList cb_questionenum;
        protected global::System.Web.UI.WebControls.TextBox txt_note;
        protected global::System.Web.UI.WebControls.Button Button1;
    }
}
