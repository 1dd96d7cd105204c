/*
 * On first load, runs one two-statement batch and binds the results. The five newest news items,
 * pinned first, go to rpt_news. The ten most-counted search keys go to rpt_hot. A notice is shown
 * once web.config's creation time is over 40 months old.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using DotNet.Utilities;
using DNHelper;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
public partial class Default : System.Web.UI.Page
{
  

   

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {

            DataSet ds = null;
            string strSql = "";
            strSql+=@" SELECT  top 5  id,title,istop,createdate from helpdesk_news  order by istop desc,id desc;
                 select top 10 * from helpdesk_searchkey order by count desc
";
            ds = DBHelper.Instance.ExeDataSet(strSql);

            // Tables[0] and Tables[1] follow the order of the two SELECTs in the batch, so
            // reordering the statements would swap the repeaters' data.
            rpt_news.DataSource = ds.Tables[0];
            rpt_news.DataBind();

            rpt_hot.DataSource = ds.Tables[1];
            rpt_hot.DataBind();

            // The age check measures from the file's creation time, so replacing web.config resets
            // it.
            DateTime dt = System.IO.File.GetCreationTime(Server.MapPath("../web.config"));
            if (DateTime.Now > dt.AddMonths(40))
            {
                Helper.Result(this, "本系统似乎是在商业使用，如果商业使用，请购买商业版，联系QQ123456789");

            }
        }
    }
}
}
