using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data;
using Helpdesk.BLL;
using Dorado.DBUtility;
using Helpdesk.Model;

namespace Helpdesk.Helpdesk
{
    public partial class Dashboard_assign : System.Web.UI.Page
    {
        /// <summary>
        /// true表示是 assignme ，false表示是我指派的
        /// </summary>
        public bool isassigntome = true;


        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request.QueryString["types"] == null || Request.QueryString["types"] == "assignme")
            {

                isassigntome = true;
            }
            else
            {
                isassigntome = false;
            }
        }

        protected void Page_PreRender(object sender, EventArgs e)
        {
            Bind();
        }

        public void Bind()
        {
            DataTable dt = new DataTable();
            if (isassigntome)
            {
                dt = TicketsHelper.GetMyTicketAssignme(UserHelper.GetUserId).Tables[0];
            }
            else
            {
                dt = TicketsHelper.GetMyTicketIAssign(UserHelper.GetUserId).Tables[0];
            }

            DataView dv = new DataView(dt);

            lv_lists.DataSource = dv;
            lv_lists.DataBind();
        }
        public string GetTitle(object formuid, object fromusername, object touid, object tousername, object tid, object ttitle, object username)
        {
            string str = "";
            if (isassigntome)
            {
                str = fromusername + " 指派了您处理 <i>" + username +
                "</i> 提出的ID为：<a target=_blank href=Ticket_view.aspx?id=" + tid + ">" + tid + "的" + ttitle + "</a> Ticket.";

            }
            else
            {
                str = "我指派了 " + tousername + " 处理 <i>" + username +
             "</i> 提出的ID为：<a target=_blank href=Ticket_view.aspx?id=" + tid + ">" + tid + "的" + ttitle + "</a> Ticket.";

            }


            return str;
        }

        public string isbold(object isread)
        {
            if (isread == null)
            {
                return "normalticket";
            }
            else
            {
                if (isread.ToString() == "1")
                {
                    return "normalticket";
                }
                else
                {
                    return "boldticket";
                    
                }
            }

        }

        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            Pager.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            Bind();
        }
        protected void btnreadunread_Click(object sender, EventArgs e)
        {
            string ids = GetIds();
            if (ids == "")
            {
                return;
            }
            string sql = "";
            if (((Button)sender).CommandArgument == "read")
            {
                if (isassigntome)
                {
                    sql = " update helpdesk_assigntome set isread=1    where id in(" + ids + ")";
                    
                }
                else
                {
                    sql = " update helpdesk_iassign set isread=1    where id in(" + ids + ")";
                }
                

            }
            else
            {
                if (isassigntome)
                {
                    sql = " update helpdesk_assigntome set isread=0    where id in(" + ids + ")";
                   
                }
                else
                {
                    sql = " update helpdesk_iassign set isread=0    where id in(" + ids + ")";
                }
                
            }
            DBHelper.Instance.ExeDataReader(sql);
            Session["myticketassignme"] = null;
            Session["myticketiassign"] = null;
            Bind();
        }


        protected void btndelete_Click(object sender, EventArgs e)
        {
            string ids = GetIds();
            if (ids == "")
            {
                return;
            }


            string sql = "";
            if (isassigntome)
            {
                sql = " delete from  helpdesk_assigntome    where id in(" + ids + ")";
                
            }
            else
            {
                sql = "  delete from    helpdesk_iassign    where id in(" + ids + ")";
            }

            DBHelper.Instance.ExeDataReader(sql);
            Session["myticketassignme"] = null;
            Session["myticketiassign"] = null;
            Bind();

        }
        public string GetIds()
        {
            string ids = "";
            for (int i = 0; i < lv_lists.Items.Count; i++)
            {
                ListViewDataItem item = lv_lists.Items[i];
                HtmlInputCheckBox c1 = (HtmlInputCheckBox)item.FindControl("CheckBox1");

                int id;
                if (c1.Checked && int.TryParse(c1.Value, out id))
                {
                    ids += id + ",";
                }
            }
            if (ids.StartsWith(","))
            {
                ids = ids.Substring(1, ids.Length - 1);
            }
            if (ids.EndsWith(","))
            {
                ids = ids.Substring(0, ids.Length - 1);
            }
            return ids;
        }

    }
}
