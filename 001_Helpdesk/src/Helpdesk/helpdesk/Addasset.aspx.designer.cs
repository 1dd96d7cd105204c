namespace Helpdesk.Helpdesk
{
    public partial class Addasset
    {
        protected global::System.Web.UI.WebControls.TextBox txt_assetname;
        protected global::System.Web.UI.WebControls.TextBox txt_assettag;
        protected global::System.Web.UI.WebControls.DropDownList ddl_assettype;
        protected global::System.Web.UI.WebControls.TextBox txt_serial;
        protected global::System.Web.UI.WebControls.DropDownList DropDownList1;
        protected global::System.Web.UI.WebControls.TextBox TextBox1;
        protected global::System.Web.UI.WebControls.TextBox txt_buydate;
        protected global::System.Web.UI.WebControls.TextBox txt_expiredate;
        protected global::System.Web.UI.WebControls.TextBox txt_storeplace;
        protected global::System.Web.UI.WebControls.TextBox txt_matchpcname;
        protected global::System.Web.UI.WebControls.TextBox txt_prezver1;
        protected global::System.Web.UI.WebControls.TextBox txt_prezver2;
    }
}
