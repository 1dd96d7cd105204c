/*
 * Master page for the report pages. Each report page sets CurrentIndex, and the menu calls IsHover
 * with each entry's number to mark the matching one.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
namespace Helpdesk.Helpdesk
{
    public class Report : System.Web.UI.MasterPage
    {
        protected ContentPlaceHolder head;
        protected HtmlForm form1;
        protected ContentPlaceHolder ContentPlaceHolder1;

        /// <summary>菜单中当前报表的序号 (各报表页设置)</summary>
        public int CurrentIndex = 0;

        /// <summary>
        /// Returns "active" only when i equals CurrentIndex. With the default of 0, the entry
        /// numbered 0 is the one marked.
        /// </summary>
        public string IsHover(int i)
        {
            return i == CurrentIndex ? "active" : "";
        }

        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
