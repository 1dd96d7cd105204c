/*
 * Handles pd records for one asset code in two modes. When t is "pd" it acts as a submit endpoint
 * that writes data and ends the response with no page. If sid is non-empty it updates that
 * session's detail row for the code. It always updates the asset's last-pd fields, prepending a
 * log line, and can notify the default supporter. Otherwise, on first load, it finds a session
 * whose window covers now and fills the form from either the asset table or that session's detail
 * rows. hf_sid carries the session id, empty when none.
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
    public partial class pcpd : System.Web.UI.Page
    {
        public int pcid = 0; 
        protected void Page_Load(object sender, EventArgs e)
        {

            // Request[...] reads the query string, form, cookies and server variables, so the
            // submitted fields may arrive by either GET or POST.
            if (Request["t"] == "pd")
            {
                string sql;
                // Only an empty sid skips this step. A missing sid is null, which is not equal to
                // "", so the update still runs.
                if (Request["sid"]!="")
                {

                    //更新盘点任务
                    sql = @"update helpdesk_pd_detail set  scandate=@pddate, scanname=@pdname,result=@pdresult, note=@pdnote, attachments=@attachments, ispd=1 , isprocess=@isprocess where sid=@sid and code=@code";

                    // isprocess is "0" only when the posted result equals the exact text compared
                    // here, and "1" for any other result.
                    string status = "1";
                    if (Request["lastpdresult"] == "不相符") {
                        status = "0";
                    }
                    SqlParameter[] parameters = new SqlParameter[]{ 
                                new SqlParameter("@pddate",Request["lastpddate"]),
                                new SqlParameter("@pdname", Request["lastpdusername"]),
                                new SqlParameter("@pdresult",Request["lastpdresult"]),
                                new SqlParameter("@pdnote",Request["lastpdnote"]) 
                                , new SqlParameter("@attachments",Request["attachments"]) 
                                ,new SqlParameter("@code",Request["code"]) 
                                ,new SqlParameter("@sid",Request["sid"]) 
                                ,new SqlParameter("@isprocess",status)
                                

                            };
                    DBHelper.Instance.ExeNonquery(sql, parameters);

                }
       



                //更新资产台账
                string latestlogs = Request["lastpdusername"] + "于" + Request["lastpddate"] + "盘点，盘点结果为" + Request["lastpdresult"]  + " 备注为"+ Request["lastpdnote"] + " \r\n";

                // The log line joins user, date, result and note and ends in CRLF. The update
                // writes @logs+lastpdlogs, so the newest entry comes first.
                SqlParameter[]  parameters1 = new SqlParameter[]{ 


                                                      new SqlParameter("@lastpddate",Request["lastpddate"])
                        ,new SqlParameter("@lastpdusername",Request["lastpdusername"])
                        ,new SqlParameter("@lastpdresult", Request["lastpdresult"])
                        ,new SqlParameter("@lastpdnote",Request["lastpdnote"])
                        ,new SqlParameter("@logs",latestlogs)
                         ,new SqlParameter("@assettag",Request["code"])
                          ,new SqlParameter("@pcname",Request["pcname"]) 
                    };


                // Keyed by code; it also overwrites the asset's name with the posted pcname.
                DBHelper.Instance.ExeNonquery(@"update helpdesk_asset set lastpddate=@lastpddate
                        , lastpdusername=@lastpdusername
                        , lastpdresult=@lastpdresult
                        , lastpdnote=@lastpdnote 
                        , lastpdlogs=@logs+lastpdlogs 
                         ,  name=@pcname where code=@assettag "
            , parameters1);

                // Notices go out only when isnotice is "1". Mail, Wx and Dd each follow their own
                // switch and are addressed through U.
                if (Request["isnotice"] == "1")
                {
                    string subject = "用户盘点通知";

                    // The time in the text is the web server's current time, not the posted date.
                    string contents = Request["lastpdusername"] + "于" + System.DateTime.Now.ToString("yyyy年MM月dd日 HH:mm") 
                              + "对机器名为 " + Request["pcname"] +
                        " 提交了一个新的盘点记录, 盘点结果为 " + Request["lastpdresult"] +
                        " 备注为 " + Request["lastpdnote"] + 
                        " 详细请到Helpdesk上查看";
                   
                   
                    var url = "";
                    if (Helper.IsSendmail)
                    {
                        url = Helper.GetFullUrl("m/pc_detail.aspx?pcname=" + Request["pcname"]);

                        string toEmail = U.GetDefaultSupporterEmail();

                        Helper.Sendmail(toEmail, subject, contents);
                    }

                   
                    if (WxHelper.IsSendWxNotice)
                    {
                        string toWxuser = U.GetDefaultSupporterName();
                        url = Helper.GetFullUrl("m/pc_detail.aspx?pcname=" + Request["pcname"]);

                        // Wx receives the text with an HTML link appended.
                        WxHelper.SendNotice(toWxuser, contents+ " <a href=\""+ url 
                        + "\">此处</a>");
                    }


                    if (Dd.DdHelper.IsSendDdNotice)
                    {

                        string toUser = U.GetDefaultSupporterName();
                        url = Helper.GetFullUrl("m/pc_detail.aspx?pcname=" + Request["pcname"]);
                        // Dd receives the subject, the text, the pcname and the URL as separate
                        // arguments.
                        Dd.DdHelper.SendNotice(toUser, subject, contents, Request["pcname"], url);

                    }

                }
                // Response.End aborts the rest of the request, so the form branch and page
                // rendering never run for a submit.
                Response.End();
            }
            else
            if (!Page.IsPostBack)
            {

                // endtime+1 adds one day, so a window whose endtime is midnight of day D stays
                // open until midnight of day D+1.
                string sql = " select id from helpdesk_pd_lists where GETDATE()>=begintime and GETDATE()<endtime+1  ";

                // With no open session ExeScalar gives null, and the ?. and ?? operators turn that
                // into an empty sid.
                string sid = DBHelper.Instance.ExeScalar(sql)?.ToString() ?? "";
                string code = Request.QueryString["code"];
                // Quotes are doubled because code is concatenated into both lookups below.
                string safecode = (code ?? "").Replace("'", "''");

                // With no open session the asset table supplies the fields, hf_sid is cleared, and
                // the page still fills the form but shows a message.
                if (sid == "")
                {
                    hf_sid.Value = "";
                    sql = " select * from helpdesk_asset where code='" + safecode + "'";
                    DataSet ds=   DBHelper.Instance.ExeDataSet(sql);
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        DataRow dr = ds.Tables[0].Rows[0];

                        lbl_name.Text =  dr["name"].ToString();
                        lbl_code.Text = dr["code"].ToString();
                        lbl_fincode.Text = dr["fincode"].ToString();
                        lbl_enduser.Text = dr["enduser"].ToString();
                        lbl_displayname.Text = dr["displayname"].ToString();
                        lbl_dept.Text = dr["dept"].ToString();
                        // The date defaults to today in yyyy-MM-dd form and the user to the
                        // current user name.
                        lastpddate.Text = DateTime.Now.ToString("yyyy-MM-dd");
                        lastpdusername.Text = UserHelper.GetUserName;
                        Helper.Result(this.Page, "管理员未开放当前时间段盘点，但仍可以盘点");

                    }
                    else
                    {
                        Helper.Result(this.Page, "未查询到该机器");
                    }

                }
                else
                {
                    // The sid comes from the session table's id column, not from the request, and
                    // is concatenated as it is.
                    hf_sid.Value = sid;
                    sql = " select * from helpdesk_pd_detail where code='" + safecode + "' and sid=" + sid;
                    DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                    // An asset with no detail row in the open session gets only a message, and the
                    // form stays empty.
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        DataRow dr = ds.Tables[0].Rows[0];

                        lbl_name.Text = dr["name"].ToString();
                        lbl_code.Text = dr["code"].ToString();
                        lbl_fincode.Text = dr["fincode"].ToString();
                        lbl_enduser.Text = dr["enduser"].ToString();
                        lbl_displayname.Text = dr["displayname"].ToString();
                        lbl_dept.Text = dr["dept"].ToString();
                        lastpddate.Text = DateTime.Now.ToString("yyyy-MM-dd");
                        lastpdusername.Text = UserHelper.GetUserName;
                     
                    }
                    else
                    {
                        Helper.Result(this.Page, "该机器未开放盘点");
                    }
                }



            }

        }
    }
}
