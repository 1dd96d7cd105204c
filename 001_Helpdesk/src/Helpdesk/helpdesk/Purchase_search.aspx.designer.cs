namespace Helpdesk.Helpdesk
{
    public partial class Purchase_search
    {
        protected global::System.Web.UI.WebControls.TextBox txt_id;
        protected global::System.Web.UI.WebControls.TextBox username;
        protected global::System.Web.UI.HtmlControls.HtmlInputText txt_startdate;
        protected global::System.Web.UI.HtmlControls.HtmlInputText txt_enddate;
        protected global::System.Web.UI.WebControls.CheckBoxList cbl_status;
        protected global::System.Web.UI.WebControls.Button Button3;
        protected global::System.Web.UI.WebControls.ListView lv_lists;
        protected global::System.Web.UI.WebControls.DataPager Pager;
    }
}
