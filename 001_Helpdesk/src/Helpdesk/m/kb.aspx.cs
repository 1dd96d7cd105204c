/*
 * Browses the knowledge base one folder at a time. The id query parameter, 0 when absent, picks
 * the folder. BindFolder lists its child folders and BindFile shows one page of its articles. Both
 * queries append the filter from CategoryHelper.GetMyAvaliableFliter on their own column. The page
 * size comes from the PAGSIZE label's text and the page number from the currentpage parameter.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class kb : System.Web.UI.Page
    {
        /// <summary>
        /// 0 when no id is given, which lists folders whose parentid is 0.
        /// </summary>
        private int id = 0;
        protected void Page_Load(object sender, EventArgs e)
        {

            if (Request.QueryString["id"] != null)
            {
                id = int.Parse(Request.QueryString["id"]);
            }
            BindFolder();
            BindFile();

        }


        public void BindFolder()
        {
            // The filter is inserted before the "and parentid" part, so it must begin with its own
            // connector or be empty.
            string sql = " select id, catname as foldername from helpdesk_kbcategory where 1=1   "
                + Helpdesk.BLL.CategoryHelper.GetMyAvaliableFliter("id") + "  and " +
                " parentid=" + id.ToString(); ;
            DataSet ds = DBHelper.Instance.ExeDataSet(sql);
            lv_lists.DataSource = ds;
            lv_lists.DataBind();
        }

        public void BindFile()
        {
            int currentpage = 1;
            int totalcount = 0;
            // The PAGSIZE label's text must be an integer, or parse throws.
            int pagesize = int.Parse(PAGSIZE.Text);
            if (Request.QueryString["currentpage"] != null)
            {

                currentpage = int.Parse(Request.QueryString["currentpage"]);
            }
            string sql = "";



            // Rows are numbered newest first and one page is cut out by rowindex; page 3 with size
            // 10 keeps rows 21 to 30.
            sql = " select * from ( select row_number() over (order by id desc) as rowindex, id,kcatid,title from helpdesk_kbase  where  1=1 and kcatid="+id.ToString()+ Helpdesk.BLL.CategoryHelper.GetMyAvaliableFliter("kcatid")+" ) A    ";
            sql = sql + " WHERE   rowindex > " + ((currentpage - 1) * pagesize).ToString() + " and rowindex<= " + (currentpage * pagesize).ToString();
            DataSet ds = Helpdesk.BLL.DBHelper.Instance.ExeDataSet(sql);

            sql = " select count(*)  from helpdesk_kbase where kcatid=" + id.ToString(); ;
            // The total drives the pager; with zero articles the pager is hidden.
            totalcount = int.Parse(Helpdesk.BLL.DBHelper.Instance.ExeScalar(sql).ToString());
            if (totalcount > 0)
            {
                lbl_pagesize.Visible = true;
                // The id prefix keeps page links inside the current folder.
                lbl_pagesize.Text = Helpdesk.BLL.Helper.Pagination(totalcount, pagesize, currentpage, "?id="+id.ToString()+"&");
            }
            else
                lbl_pagesize.Visible = false;

            rpt_list.DataSource = ds;
            rpt_list.DataBind();
        }
    }
}
