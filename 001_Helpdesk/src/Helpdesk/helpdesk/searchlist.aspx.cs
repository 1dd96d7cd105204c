/*
 * On every request, including postbacks, runs a batch of three TOP 100 queries. It returns the
 * most-counted search keywords and knowledge-base entries ranked by clicks and by good count, and
 * binds each result to its own repeater.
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

namespace Helpdesk.Helpdesk
{
public partial class searchlist : System.Web.UI.Page
{
   

   
    protected void Page_Load(object sender, EventArgs e)
    {
        // Result tables come back in statement order, which the Tables[0], [1] and [2] bindings
        // below rely on.
        string strsql = @" 
           select top 100 keyword,count from helpdesk_searchkey order by count desc ;
           select top 100 id, title,click from helpdesk_kbase order by click desc
           select top 100 id, title,good from helpdesk_kbase order by good desc

";
        DataSet ds = DBHelper.Instance.ExeDataSet(strsql);
        rpt_hot.DataSource= ds.Tables[0];
        rpt_hot.DataBind();
        rpt_click.DataSource = ds.Tables[1];
        rpt_click.DataBind();
        rpt_good.DataSource=ds.Tables[2];
        rpt_good.DataBind();
    }
}
}
