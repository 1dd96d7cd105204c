/*
 * Files three purchase requests as a new user and drives each to a different end: the
 * administrator approves one and rejects one on the audit page, and the user cancels the third
 * through the postback link in its search row. Apply reads the request number from the alert the
 * apply page raises, and Row reloads the search page on each call and returns that request's table
 * row, so every state check sees the current state. The test also checks the required reason, a
 * date search for today, the approved request leaving the audit list and the refusal to cancel an
 * audited request.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Purchase: a user files requests, an auditor approves one and rejects one, the user cancels one; the search shows each state.
    /// </summary>
    public class PurchaseTests
    {
        /// <summary>
        /// Returns the number from the 申请单号 alert; all alerts are joined with spaces so it is found
        /// whichever alert holds it.
        /// </summary>
        static int Apply(SiteClient s, string reason)
        {
            s.Get("/helpdesk/Purchase_apply.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_reason", reason }, { "txt_productname", "Laptop" }, { "txt_number", "1" } }, "btn_submit");
            Match m = Regex.Match(string.Join(" ", Site.Alerts(s)), "申请单号 (\\d+)");
            Assert.True(m.Success, "the request is filed");
            return int.Parse(m.Groups[1].Value);
        }

        /// <summary>The search row of a request: its text from the id to the next row.</summary>
        static string Row(SiteClient s, int id)
        {
            s.Get("/helpdesk/Purchase_search.aspx");
            // Singleline lets .*? span lines and the lazy match stops at the first </tr>, so only
            // this row is returned; the </td> after the id keeps id 12 from matching a row for
            // 123.
            Match m = Regex.Match(s.Html, "<tr><td>" + id + "</td>.*?</tr>", RegexOptions.Singleline);
            Assert.True(m.Success, "request " + id + " is listed");
            return m.Value;
        }

        [Fact]
        public void Requests_are_approved_rejected_and_cancelled_and_the_search_shows_each_state()
        {
            string user;
            SiteClient u = Site.Register("pur", out user);
            u.Get("/helpdesk/Purchase_apply.aspx");
            u.Submit(new Dictionary<string, string> { { "txt_reason", "" }, { "txt_productname", "Laptop" } }, "btn_submit");
            Assert.Contains("请填写原因", u.Html);

            int pass = Apply(u, "pass of " + user), deny = Apply(u, "deny of " + user), cancel = Apply(u, "cancel of " + user);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Purchase_auditinglist.aspx");
            Assert.Contains("Purchase_audit.aspx?sid=" + pass, admin.Html);
            admin.Get("/helpdesk/Purchase_audit.aspx?sid=" + pass);
            admin.Submit(null, "btn_pass");
            Assert.EndsWith("/helpdesk/Purchase_auditingresult.aspx", admin.Url.AbsolutePath);
            admin.Get("/helpdesk/Purchase_audit.aspx?sid=" + deny);
            admin.Submit(null, "btn_deny");

            // The cancel link's postback target is the first argument of __doPostBack, whose
            // quotes appear HTML-encoded as &#39;.
            string target = Regex.Match(Row(u, cancel), "__doPostBack\\(&#39;([^&]+)&#39;").Groups[1].Value;
            u.PostBack(target, "", null);

            Assert.Contains("pass", Row(u, pass));
            Assert.Contains("deny", Row(u, deny));
            Assert.Contains("user canel", Row(u, cancel));   // PurchaseHelper.GetProcess's wording
            string today = DateTime.Today.ToString("yyyy-MM-dd");   // a search up to today lists today's requests
            u.Submit(new Dictionary<string, string> { { "txt_startdate", today }, { "txt_enddate", today } }, "Button3");
            Assert.Contains("<tr><td>" + pass + "</td>", u.Html);
            admin.Get("/helpdesk/Purchase_auditinglist.aspx");
            // The trailing quote makes the check exact, so a longer sid starting with the same
            // digits cannot match.
            Assert.DoesNotContain("Purchase_audit.aspx?sid=" + pass + "\"", admin.Html);

            // an audited request can no longer be cancelled
            target = Regex.Match(Row(u, pass), "__doPostBack\\(&#39;([^&]+)&#39;").Groups[1].Value;
            u.PostBack(target, "", null);
            Assert.Contains("该记录已经被审核，无法进行取消操作", Site.Alerts(u));
        }
    }
}
