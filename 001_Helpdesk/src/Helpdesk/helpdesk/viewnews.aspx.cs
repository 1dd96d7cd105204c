/*
 * Shows one helpdesk_news row, chosen by the id query string, in FormView1, binding only on the
 * first request. int.Parse throws if the id is missing or not numeric.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
namespace Helpdesk.Helpdesk
{
    public partial class viewnews : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                DataSet ds = DBHelper.Instance.ExeDataSet("  select * from helpdesk_news where id=" + int.Parse(Request.QueryString["id"]));
                FormView1.DataSource = ds;
                FormView1.DataBind();


            }
        }
    }
}
