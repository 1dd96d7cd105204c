namespace helpdesk.helpdesk
{
    public partial class Pc_Pd
    {
        protected global::System.Web.UI.WebControls.DropDownList ddl_usestatus;

        protected global::System.Web.UI.WebControls.RadioButtonList rbl_expstatus;

        protected global::System.Web.UI.WebControls.DropDownList ddl_usetype;

        protected global::System.Web.UI.WebControls.DropDownList ddl_pdresult;

        protected global::System.Web.UI.WebControls.TextBox txt_key;

        protected global::System.Web.UI.WebControls.DropDownList ddl_count;

        protected global::System.Web.UI.WebControls.Button btn_search;

        protected global::System.Web.UI.WebControls.Label lbl_total;

        protected global::System.Web.UI.WebControls.ListView lv_lists;

        protected global::System.Web.UI.WebControls.DataPager DataPager1;
    }
}
