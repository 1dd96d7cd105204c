namespace Helpdesk.Helpdesk {

    public partial class Dashboard_assign {

        protected global::System.Web.UI.WebControls.ListView lv_lists;

        protected global::System.Web.UI.WebControls.DataPager Pager;
    }
}
