namespace Helpdesk.Helpdesk
{
    public partial class Kbase_list
    {
        protected global::System.Web.UI.WebControls.Repeater rpt_kbasecat;
        protected global::System.Web.UI.WebControls.TextBox txtkeyword;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator1;
        protected global::System.Web.UI.WebControls.Button Button1;
        protected global::SiteUtils.CollectionPager CollectionPager1;
        protected global::System.Web.UI.WebControls.DataList ds_searchresult;
    }
}
