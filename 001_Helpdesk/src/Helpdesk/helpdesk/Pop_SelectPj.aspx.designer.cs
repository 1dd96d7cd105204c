namespace helpdesk.helpdesk
{
    public partial class Pop_SelectPj
    {
        protected global::System.Web.UI.WebControls.DropDownList ddl_types;

        protected global::System.Web.UI.WebControls.TextBox txt_key;

        protected global::System.Web.UI.WebControls.Button txt_search;

        protected global::System.Web.UI.WebControls.ListView lv_lists;

        protected global::System.Web.UI.WebControls.DataPager DataPager1;

        protected global::System.Web.UI.WebControls.SqlDataSource sds;
    }
}
