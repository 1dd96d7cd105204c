/*
 * Records one repair entry. On first load, cb_questionenum is filled with the "repairstatus"
 * parameters. add_Click inserts one helpdesk_repairlist row built from the form, the checked
 * repair options, the current user name, the current time and the tid query value.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;
using System.Data.SqlClient;

namespace Helpdesk.Helpdesk
{
    public partial class pc_addeditrepair : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            if (!Page.IsPostBack)
            {
                // Only on the first request, so postbacks keep the user's checked options.
                PCHelper.BindPcParam(cb_questionenum, "repairstatus");

            }

        }
        protected void add_Click(object sender, EventArgs e)
        {
            string sql = @" insert into helpdesk_repairlist(assettype,assetname,repairmethod,opuser,opdate,note, tid)
                          values(@assettype,@assetname,@repairmethod,@opuser,@opdate,@note, @tid)";

            SqlParameter[] paras = new SqlParameter[]{
                new SqlParameter("@assettype",ddl_assettype.SelectedItem.Value),
                new SqlParameter("@assetname",txt_assetname.Text),
                new SqlParameter("@repairmethod",Helper.GetCheckBoxListText(this.cb_questionenum)),
                new SqlParameter("opuser",UserHelper.GetUserName),
                new SqlParameter("@opdate",DateTime.Now),
                new SqlParameter("@note",txt_note.Text),
                 new SqlParameter("@tid",Request.QueryString["tid"]==null?"":Request.QueryString["tid"])

            };

            DBHelper.Instance.ExeNonquery(sql, paras);


        }

    }
}
