/*
 * Searches purchase sessions by id, username, audit status and creation-date range, binds the
 * results to a paged list view, and lets a row be cancelled. Bind builds the SQL from the filter
 * controls. It runs on every PreRender, after control events have been handled, and is also called
 * directly by the search, paging and command handlers.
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
using Purchase.BLL;

namespace Helpdesk.Helpdesk
{
public partial class Purchase_search : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
           
             // The status checkboxes are filled only on the first load, so the user's selections
             // survive postbacks through view state.
             PurchaseStatus.FillAuditStatus(cbl_status);      
            
        }
    }
    protected void Page_PreRender(object sender, EventArgs e)
    {
        Bind();

    }


    protected void Button3_Click(object sender, EventArgs e)
    {
        Bind();
    }
    protected void Bind()
    {
        string id = "";
        string username = "";


        string status = "";

        id = txt_id.Text.Trim();
        username = this.username.Text.Trim();
        // SelectedItem is null when no box is checked, which leaves status empty so no status
        // condition is added. Otherwise each checked value is quoted with its quotes doubled;
        // values 0 and 2 give "'0','2'".
        if (cbl_status.SelectedItem!=null)
        {
            foreach (ListItem item in this.cbl_status.Items)
            {
                if (item.Selected)
                    status = status + "'" + item.Value.Replace("'", "''") + "',";
            }
            if (status.EndsWith(","))
            {
                status = status.Substring(0, status.Length - 1);
            }
        }


        DateTime startdate;
        DateTime enddate;

        // An empty date box defaults to today, but the date conditions below test the box text
        // again, so an empty box adds no date filter at all.
        if (string.IsNullOrEmpty(txt_startdate.Value))
        {
            startdate = DateTime.Today;
        }
        else
        {
            // DateTime.Parse throws on text it cannot read, and that exception is not caught here.
            startdate = DateTime.Parse(txt_startdate.Value);
        }

        if (string.IsNullOrEmpty(txt_enddate.Value))
        {
            enddate = DateTime.Today;
        }
        else
        {
            enddate = DateTime.Parse(txt_enddate.Value);
        }




        // "where 1=1" lets each filter be appended with a leading "and" whatever the combination.
        string strsql = @"SELECT * FROM purchase_session_lists  where 1=1    ";
                        
        if (string.IsNullOrEmpty(id))
        {
            strsql += " ";
        }
        else
        {
            // int.Parse keeps the id numeric in the SQL and throws on non-numeric text.
            strsql = strsql + " and id=" + int.Parse(id);
        }


        if (string.IsNullOrEmpty(username))
        {
            strsql += " ";
        }
        else
        {
            strsql = strsql + " and username like '%" + username.Replace("'", "''") + "%'";
        }




        if (string.IsNullOrEmpty(status))
        {
            strsql += " ";
        }
        else
        {
            strsql = strsql + " and auditstatus in (" + status + ") ";
        }

       

        if (string.IsNullOrEmpty(txt_startdate.Value))
        {
            strsql += " ";
        }
        else
        {
            // The DateTime is written into the SQL as text in the server's current culture format.
            strsql =strsql+" and  createdate>='"+startdate+ "'"; 
        }
        if (string.IsNullOrEmpty(txt_enddate.Value))
        {
            strsql += " ";
        }
        else
        {
            // The end bound is exclusive at the following day. For a date-only entry D, the bound
            // is D+1 at 00:00, so every time on D is included.
            strsql =strsql+" and  createdate< '"+ enddate.AddDays(1)+"'";
        }




        strsql += " order by id desc ";
        DataSet ds = DBHelper.Instance.ExeDataSet(strsql);


        lv_lists.DataSource=ds;
        lv_lists.DataBind();
    

    }

    protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
    {
        // The pager is moved to the requested rows before rebinding. Passing false skips the
        // pager's own data bind, since Bind supplies the data.
        Pager.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
        Bind();
    }

    protected void lv_lists_ItemCommand(object sender, ListViewCommandEventArgs e)
    {

        if (e.CommandName.ToLower()=="del")
        {
            int sessionid = int.Parse(e.CommandArgument.ToString());
            // Reads the session's audit status so sessions already audited can be refused below.
            string state= DBHelper.Instance.ExeScalar($" select auditstatus from purchase_session_lists where id={sessionid}").ToString();
            // Statuses "1" and "-1" are treated as already audited, and cancelling them is
            // rejected with a message.
            if (state=="1" || state== "-1")
            {
                Helper.Result(this.Page,"该记录已经被审核，无法进行取消操作");
                return;
            }
            // Power users record the cancel as AdminCancel; everyone else records UserCancel.
            ApplyingStatus status = ApplyingStatus.UserCancel;
            int userid= UserHelper.GetUserId;
            if (HelpdeskHelper.IsPowerUser)
                status = ApplyingStatus.AdminCancel;


            HelpdeskHelper.InsertLog(LogType.Purchase, LogTip.PurchaseCancelTipTitle+e.CommandArgument, UserHelper.GetUserName + LogTip.PurchaseCancelTipContent);

            // The session is cancelled after the log entry is written, then the list is rebound to
            // show the new state.
            ProductHelper.CancelSession(int.Parse (e.CommandArgument.ToString()),status);
            Bind();
        }

    }
}
}
