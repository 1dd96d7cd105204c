namespace Helpdesk.Helpdesk
{
    public partial class searchresult
    {
        protected global::System.Web.UI.HtmlControls.HtmlHead Head1;
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.DataList ds_searchresult;
        protected global::SiteUtils.CollectionPager CollectionPager1;
    }
}
