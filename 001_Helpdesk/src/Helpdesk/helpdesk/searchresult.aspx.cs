/*
 * Searches the knowledge base and highlights the keywords in the results. Page_Load decodes the
 * key query value. On the first request, Bind builds a query that needs every space-separated
 * keyword to appear in title, keyword and intro joined together, caps it at 1000 rows, and pages
 * it. ds_searchresult_ItemDataBound then wraps each keyword match in the intro and title with a
 * span of class red.
 */
using System;
using System.Data;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using Microsoft.VisualBasic;

namespace Helpdesk.Helpdesk
{
    public partial class searchresult : System.Web.UI.Page
    {
        private string key = "";
        private string searchkey="";
        protected void Page_Load(object sender, EventArgs e)
        {
            // Decoded as UTF-8, the encoding Server.UrlEncode uses by default on the sending page.
            searchkey= HttpUtility.UrlDecode(Request.QueryString["key"], Encoding.UTF8);


            if (!Page.IsPostBack)
            {
                Bind();
            }
        }



        public void Bind()
        {

            DataSet ds=null;
                      

            // "(1=1)" lets every keyword clause begin with "and", even the first one.
            string sqr = " SELECT  top 1000  id,updatetime,updatedate,click, title,keyword,intro from helpdesk_kbase where (1=1)  ";
            string[] keyword=searchkey.Split(' ');

            foreach (string keystr in keyword)
            {

                if (keystr != "")
                {

                    // Single quotes are doubled, so a keyword stays inside the N'...' literal.
                    // Example: O'Neil becomes N'%O''Neil%'. The clauses are joined with AND, so
                    // "vpn error" needs both words.
                    sqr = sqr + " and  (title+keyword+intro  like N'%" + keystr.Replace("'", "''") +@"%' ) ";
                
                }
            
            }
            ds = DBHelper.Instance.ExeDataSet(sqr);

            Helper.PagedList(this.CollectionPager1, this.ds_searchresult, ds);
           

        }

        protected void ds_searchresult_ItemDataBound(object sender, DataListItemEventArgs e)
        {
            string[] keyword = searchkey.Split(' ');

            // Header, footer and separator items have no data row, so only item and alternating
            // rows are changed.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {
                DataRowView drv = e.Item.DataItem as DataRowView;
                Label intro = e.Item.FindControl("intro") as Label;
                Label lbl_title = e.Item.FindControl("lbl_title") as Label;


                string showstr = drv.Row["intro"].ToString();
                string showtitle = drv["title"].ToString();
                foreach (string keystr in keyword)
                {
                    if (keystr != "")
                    {
                        if (!string.IsNullOrEmpty(keystr))
                        {
                            // CompareMethod.Text matches without regard to case; start 1 and count
                            // -1 replace every match. The matched text is replaced by the
                            // HTML-encoded keyword as typed. Example: "VPN setup" with the keyword
                            // "vpn" becomes "<span class='red'>vpn</span> setup".
                            showstr = Strings.Replace(showstr, keystr, "<span class='red'>" + HttpUtility.HtmlEncode(keystr) + "</span>", 1, -1, CompareMethod.Text);
                            showtitle = Strings.Replace(showtitle, keystr, "<span class='red'>" + HttpUtility.HtmlEncode(keystr) + "</span>", 1, -1, CompareMethod.Text);
                        }
                    }

                
                }

                intro.Text = showstr;
                lbl_title.Text = showtitle;

            }
        }






    }
}
