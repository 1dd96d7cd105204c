namespace Helpdesk.Helpdesk
{
    public partial class Pc_listasset
    {
        protected global::System.Web.UI.HtmlControls.HtmlHead Head1;
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.Button btndelete;
        protected global::System.Web.UI.WebControls.DropDownList ddl_usestatus;
        protected global::System.Web.UI.WebControls.Button btn_status;
        protected global::System.Web.UI.WebControls.TextBox txt_user;
        protected global::System.Web.UI.WebControls.TextBox txt_search;
        protected global::System.Web.UI.WebControls.Button Button1;
        protected global::System.Web.UI.WebControls.DropDownList ddl_types;
        protected global::System.Web.UI.WebControls.GridView gv_list;
        protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    }
}
