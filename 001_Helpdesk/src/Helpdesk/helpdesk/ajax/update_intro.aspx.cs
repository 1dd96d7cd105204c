/*
 * Writes the posted text to app_data/ticket_intro.txt in UTF-8 when "t" is "ticket"; any other
 * value does nothing.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Text;
using System.IO;

namespace helpdesk.helpdesk.ajax
{
    public class update_intro : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string txt = Server.UrlDecode(Request["txt"]);
            string type = Request["t"];
            if(type == "ticket")
            {
                // WriteAllText replaces the whole file, so the last post wins.
                File.WriteAllText(Server.MapPath("~/app_data/ticket_intro.txt"), txt, Encoding.UTF8);
            }
        }
    }
}
