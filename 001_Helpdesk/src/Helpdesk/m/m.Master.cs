/*
 * The master page's code holds only a public CurrentIndex field, 0 by default, and an empty
 * Page_Load.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;

namespace helpdesk.m
{
    public partial class m : System.Web.UI.MasterPage
    {
        public  int CurrentIndex = 0;
        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
