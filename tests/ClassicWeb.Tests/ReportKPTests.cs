/*
 * Against the instance on port 8095, files a ticket that asks for a role and an asset for the
 * seeded user, then checks that each of the three KP reports lists the request. Grid cuts the
 * report table out of the page and strips whitespace around tags, so sequences of cells can be
 * matched as plain strings.
 */
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The rights-request variant (web.config AllazoPoj and QuameNo = 1; setup.sh starts that instance of the
    // site on 8095): a role in a system and an asset asked for on a ticket show in ReportKP1, KP2 and KP3.
    public class ReportKPTests
    {
        const string Rights = "ctl00$ContentPlaceHolder1$CalteVo1$";

        static string Grid(SiteClient s)
        {
            Match m = Regex.Match(s.Html, "<table[^>]*id=\"ctl00_ContentPlaceHolder1_GridView1\".*?</table>", RegexOptions.Singleline);
            // For example, "<td> user </td>" becomes "<td>user</td>". If the table is missing,
            // m.Value is empty and Grid returns "".
            return Regex.Replace(m.Value, "\\s*([<>])\\s*", "$1");
        }

        [Fact]
        public void RightsAskedForOnATicket_ShowInTheKPReports()
        {
            SiteClient s = Site.LogIn("admin", "admin", 8095);
            s.Get("TicketPage.aspx");
            // Takes the value of the option whose text starts with "user [", which is the seeded
            // user.
            string user = Regex.Match(s.Html, "<option value=\"(\\d+)\">user \\[").Groups[1].Value;
            // Choosing system 2 posts back and fills the role list, so Clerk has to appear before
            // it can be posted.
            s.PostBack(Rights + "SystemList1", "", new Dictionary<string, string> { { Rights + "SystemList1", "2" } });
            Assert.Contains(">Clerk<", s.Html);
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> {
                { "Subject", "Access for the new clerk" }, { "Text", "Payroll and the shared drive" }, { "UserList", user },
                { Rights + "RoleList1", "Clerk" }, { Rights + "AktivumList1", "6" }, { Rights + "AktivumWrite1", "on" } });
            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);

            s.Get("ReportKP1.aspx");
            s.Submit(new Dictionary<string, string> { { "RoleList2", "Payroll/Clerk" } }, "Button_OK");
            // The report shows the role prefixed by its system's name, followed by the user's
            // cell.
            Assert.Contains(">Payroll/Clerk</td><td>user<", Grid(s));

            s.Get("ReportKP2.aspx");
            s.Submit(new Dictionary<string, string> { { "AktivumList2", "Shared drive P:" } }, "Button_OK");
            Assert.Contains(">Shared drive P:</td><td>user<", Grid(s));

            s.Get("ReportKP3.aspx");
            s.Submit(new Dictionary<string, string> { { "UserList", user } }, "Button_OK");
            Assert.Contains(">Payroll/Clerk<", Grid(s));
            Assert.Contains(">Shared drive P:<", Grid(s));
        }
    }
}
