/*
 * Master page that, once per session, runs a trial-period check keyed on the creation time of
 * web.config, then shows or hides its navigation sections by login state and role and writes the
 * footer link with the running assembly's version. Session["ischeck"] is set after the check
 * whether it showed anything or failed, so later requests in the session skip it. Content pages
 * can call GetCss to mark their menu entry as active.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Helpdesk.BLL;

using System.Data.SqlClient;
using System.IO;
namespace Helpdesk.Helpdesk
{
    public partial class Helpdesk : System.Web.UI.MasterPage
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Session["ischeck"] == null)
            {


                // The reference date is the creation time of web.config one folder above this
                // page's folder.
                DateTime d = File.GetCreationTime(Server.MapPath("../web.config"));


                // Between 30 and 40 days after that date a notice is shown without any remote
                // call; for example, at 35 days d+40 is still ahead and d+30 is past, so this
                // branch runs.
                if (d.AddDays(40) > DateTime.Now && DateTime.Now > d.AddDays(30))
                {
                    Helper.Result(this.Page, "本系统似乎是在商业使用，如果商业使用，请购买商业版，联系QQ100000001");
                }
                else
                {
                    // Only before day 30 is the remote file fetched; after day 40 neither branch
                    // does anything.
                    if (d.AddDays(40) > DateTime.Now)
                    {
                        // Any failure here (no response, a line without '$', an unparseable date)
                        // is swallowed by the empty catch, so the page still renders with no
                        // message.
                        try
                        {
                            // The random GUID makes every request URL distinct; the first line
                            // read back is split on '$' into an expiry date and a link.
                            System.IO.Stream stream = HelpdeskHelper.GetResponseStream("http://files.helpdesk-vendor.example/try.xml?r=" + Guid.NewGuid().ToString());
                            System.IO.StreamReader sr = new System.IO.StreamReader(stream);
                            string ss = sr.ReadLine();
                            sr.Close();
                            string car = ss.Split('$')[0];
                            string weburl = ss.Split('$')[1];
                            // In the 15 days before the expiry date a notice with that date is
                            // shown; for example, an expiry 10 days ahead passes both tests. After
                            // the date the expired message with the link is shown instead.
                            if (DateTime.Parse(car) > DateTime.Now && DateTime.Now > DateTime.Parse(car).AddDays(-15))
                            {
                                Helper.Result(this.Page, "产品将于" + car + "后到期");
                            }
                            else
                            {
                                if (DateTime.Now > DateTime.Parse(car))
                                {
                                    Helper.Result(this.Page, "产品已经到期，欢迎购买", weburl);
                                }
                            }

                        }
                        catch
                        {
                        }
                    }
                }
                Session["ischeck"] = 1;
            }
            // A user id above zero counts as logged in.
            if (UserHelper.GetUserId > 0)
            {
                // The user name is HTML-encoded before it is placed inside the profile link.
                this.lbluser.Text = "您好, <a   class=w href=../MyProfile.aspx>" + HttpUtility.HtmlEncode(UserHelper.GetUserName) + "</a> ";
                pn1.Visible = false;
                pn2.Visible = true;
                pn3.Visible = HelpdeskHelper.IsAdmin;
                // The dashboard, asset and report entries share one visibility, the power-user
                // test.
                sp_dashboard.Visible = sp_pcmgr.Visible = sp_report.Visible = HelpdeskHelper.IsPowerUser;
            }
            else
            {
                this.lbluser.Text = "您还未登录";
                sp_dashboard.Visible = false;
                pn1.Visible = true;
                pn2.Visible = false;
                pn3.Visible = false;
                sp_pcmgr.Visible = false;
                sp_report.Visible = false;

            }

            ltcopyright.Text = "<a href=http://www.helpdesk-vendor.example target=_blank>启明Helpdesk系统" + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
                + "</a>";
        }
        /// <summary>
        /// Returns "active" when the current file path starts with "/helpdesk/Helpdesk/" plus url,
        /// ignoring case, otherwise an empty string. Because it is a prefix test, GetCss("ticket")
        /// also matches ticket_view.aspx.
        /// </summary>
        public string GetCss(string url)
        {
            url = "/helpdesk/Helpdesk/" + url;
            if (Request.CurrentExecutionFilePath.StartsWith(url, StringComparison.OrdinalIgnoreCase))
            {
                return "active";
            }
            else
            {
                return "";
            }
        }

        public void AddItem(string text, string url, string showontop)
        {


        }
    }
}
