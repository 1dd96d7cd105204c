/*
 * Drives the survey pages with SiteClient sessions, as a freshly registered user and as admin, and
 * checks voting, the one-vote rule, questions and options added in step two, and the approval of a
 * new survey. SurveyId walks from the desktop page through the 调查 menu and its frame to the seeded
 * survey's activeid, which the first two tests turn into Pages, Voteresult and step2 addresses.
 * The tests share the site's database: the step-two test deletes what it adds so the seeded survey
 * keeps its questions, and GUID pieces keep names and titles apart between runs. Grid actions are
 * sent with PostBack, using the target and argument read out of __doPostBack links.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Surveys (helpdesk/surverys_ and Survery, Survery/Pages, helpdesk/Voteresult, Survery/admin/step2);
    /// surverys_'s 新建问卷调查 (survery_help) and 调查审批与管理 (survery_mgr).
    /// </summary>
    public class SurveyTests
    {
        /// <summary>The seeded open survey, as the survey list links it (in the frame of surverys_, the menu's 调查).</summary>
        static string SurveyId(SiteClient s)
        {
            // Starts on the desktop page because the 调查 link is there; Follow(s, null) then loads
            // the page in the frame "themain", which holds the survey list.
            s.Get("/helpdesk/Default.aspx");
            Site.Follow(s, "调查");
            Site.Follow(s, null);
            // The digits must end the href, as the closing quote follows them, and the link text
            // must be exactly the seeded title.
            Match m = Regex.Match(s.Html, "Pages\\.aspx\\?activeid=(\\d+)\"[^>]*>IT 服务满意度调查<");
            Assert.True(m.Success, "the open survey is listed");
            return m.Groups[1].Value;
        }

        [Fact]
        public void A_user_answers_a_survey_once_a_second_vote_is_refused_and_the_result_shows()
        {
            string user;
            // A new user is needed on every run, because a user who has already voted is refused.
            SiteClient s = Site.Register("sv", out user);
            string id = SurveyId(s);
            string page = "/Survery/Pages.aspx?activeid=" + id;
            s.Get(page);
            Assert.Contains("您对 IT 服务满意吗?", s.Html);
            Assert.Contains("value=\"一般\"", s.Html);
            // ctrl1 and ctrl2 carry the two answers that the result table must later show under
            // their question columns.
            Dictionary<string, string> answer = new Dictionary<string, string>
            {
                { "truename", "Voter " + user }, { "dept", "IT" }, { "email", user + "@example.com" }, { "mobile", "555" },
                { "ctrl1", "一般" }, { "ctrl2", "More printers, " + user }
            };
            s.Submit(answer, "Button1");
            Assert.Contains("投票成功", Site.Alerts(s));

            // The page is reloaded as the same user; the Submit that follows still posts the form,
            // so the check covers the server's refusal, not only the disabled button.
            s.Get(page);
            Assert.Contains("您已经投过票了", Site.Alerts(s));
            Assert.Matches("name=\"Button1\"[^>]*disabled", s.Html);
            s.Submit(answer, "Button1");
            Assert.DoesNotContain("投票成功", Site.Alerts(s));

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Voteresult.aspx?activeid=" + id);
            // Each tr becomes an array of its th/td contents in order; rows[0] is taken as the
            // header, so answers are located by the header's texts rather than by fixed positions.
            List<string[]> rows = Regex.Matches(admin.Html, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast<Match>()
                .Select(m => Regex.Matches(m.Groups[1].Value, "<t[hd][^>]*>(.*?)</t[hd]>").Cast<Match>().Select(c => c.Groups[1].Value).ToArray()).ToList();
            string[] header = rows[0];
            // Contains compares whole cells, and Single throws unless exactly one row has this
            // voter, so a second stored vote would fail here.
            string[] mine = rows.Single(r => r.Contains("Voter " + user));
            // each answer stands under its question
            Assert.Equal("一般", mine[Array.IndexOf(header, "您对 IT 服务满意吗?")]);
            // If the header has no such text, IndexOf gives -1 and the indexing throws.
            Assert.Equal("More printers, " + user, mine[Array.IndexOf(header, "建议")]);
        }

        [Fact]
        public void A_question_added_in_step_two_is_asked_on_the_survey_page()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string id = SurveyId(admin);
            string question = "Which room, " + Guid.NewGuid().ToString("N").Substring(0, 6) + "?";
            admin.Get("/Survery/admin/step2.aspx?activeid=" + id);
            // "types" chooses the kind of question; the TextBox kind is listed as 文本框.
            admin.Submit(new Dictionary<string, string> { { "subject", question }, { "types", "TextBox" } }, "btn_insert");
            Assert.Contains(question, admin.Html);
            Assert.Contains("文本框", admin.Html);

            admin.Get("/Survery/Pages.aspx?activeid=" + id);
            Assert.Contains(question, admin.Html);

            // a single-choice question gets its options through the link of step two (items.aspx)
            string choice = question.Replace("room", "floor");
            admin.Get("/Survery/admin/step2.aspx?activeid=" + id);
            admin.Submit(new Dictionary<string, string> { { "subject", choice }, { "types", "RadioButtonList" } }, "btn_insert");
            // The options page link comes from the window.open call after the question's text; it
            // is relative to /Survery/admin/ and HTML-decoded so entities in its query become
            // plain characters.
            admin.Get("/Survery/admin/" + WebUtility.HtmlDecode(Regex.Match(admin.Html, Regex.Escape(choice) + ".*?window\\.open\\('(items\\.aspx\\?[^']+)'", RegexOptions.Singleline).Groups[1].Value));
            admin.Submit(new Dictionary<string, string> { { "item", "Third floor" } }, "btn_insert");
            Assert.Contains("Third floor", admin.Html);
            admin.Get("/Survery/Pages.aspx?activeid=" + id);
            Assert.Contains("value=\"Third floor\"", admin.Html);

            // the questions are taken out again so that the survey stays as seeded
            foreach (string q in new[] { choice, question })
            {
                // Step two is reloaded for each deletion, as removing a row renumbers the Delete$n
                // arguments; the lazy match takes the first delete postback after the question's
                // text, with &#39; standing for the quotes.
                Match row = Regex.Match(admin.Get("/Survery/admin/step2.aspx?activeid=" + id), Regex.Escape(q) + ".*?__doPostBack\\(&#39;([^&]+)&#39;,&#39;(Delete\\$\\d+)&#39;\\)", RegexOptions.Singleline);
                Assert.True(row.Success, "a delete link for the question");
                admin.PostBack(row.Groups[1].Value, row.Groups[2].Value, null);
                Assert.DoesNotContain(q, admin.Html);
            }
        }

        [Fact]
        public void A_new_survey_goes_on_to_its_questions_and_is_open_to_users_once_approved()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string title = "Canteen survey " + Guid.NewGuid().ToString("N").Substring(0, 6);
            admin.Get("/helpdesk/Default.aspx");
            Site.Follow(admin, "调查");
            Site.Follow(admin, "新建问卷调查");
            // Saving the title lands on step two of the new survey; that path and query are kept
            // as the survey's own question page.
            admin.Submit(new Dictionary<string, string> { { "title", title } }, "btn_save");
            string step2 = admin.Url.PathAndQuery;
            Assert.StartsWith("/Survery/admin/step2.aspx?activeid=", step2);
            Assert.Contains("设定问卷题目", admin.Html);
            Assert.DoesNotContain(title, admin.Get("/helpdesk/survery_my.aspx"));

            admin.Get("/helpdesk/Default.aspx");
            Site.Follow(admin, "调查");
            Site.Follow(admin, "调查审批与管理");
            // The management list links the same step-two page through "..", tying the row to the
            // survey just made.
            Assert.Contains("href=\".." + step2 + "\"", admin.Html);
            // (?:(?!</tr>).)* keeps the search inside the title's row, so the postback found is
            // that survey's and not a later row's; only the target is used, the argument is empty.
            Match approve = Regex.Match(admin.Html, Regex.Escape(title) + "</a>(?:(?!</tr>).)*__doPostBack\\(&#39;([^&]+)&#39;", RegexOptions.Singleline);
            Assert.True(approve.Success, "the new survey waits for approval");
            admin.PostBack(approve.Groups[1].Value, "", null);
            Assert.Contains(title, admin.Get("/helpdesk/survery_my.aspx"));

            // a multiple-choice question: the result keeps the ticked options apart
            admin.Get(step2);
            admin.Submit(new Dictionary<string, string> { { "subject", "Drinks?" }, { "types", "CheckBoxList" } }, "btn_insert");
            // The options page is fetched again for each option, so every add posts from a fresh
            // form.
            string items = "/Survery/admin/" + WebUtility.HtmlDecode(Regex.Match(admin.Html, "Drinks\\?.*?window\\.open\\('(items\\.aspx\\?[^']+)'", RegexOptions.Singleline).Groups[1].Value);
            foreach (string option in new[] { "Tea", "Coffee" })
            {
                admin.Get(items);
                admin.Submit(new Dictionary<string, string> { { "item", option } }, "btn_insert");
            }
            string id = Regex.Match(step2, "activeid=(\\d+)").Groups[1].Value;
            admin.Get("/Survery/Pages.aspx?activeid=" + id);
            Dictionary<string, string> answer = new Dictionary<string, string> { { "truename", "Drinker" }, { "dept", "IT" }, { "email", "d@example.com" }, { "mobile", "555" } };
            // Each checkbox's value is stored under its name; with four contact fields plus Tea
            // and Coffee the count is 6 only when the two boxes have different names.
            foreach (Match box in Regex.Matches(admin.Html, "type=\"checkbox\" name=\"([^\"]+)\" value=\"([^\"]+)\""))
                answer[box.Groups[1].Value] = box.Groups[2].Value;   // both ticked, as a browser sends them
            Assert.Equal(6, answer.Count);
            admin.Submit(answer, "Button1");
            Assert.Contains("投票成功", Site.Alerts(admin));
            // The result shows both ticked options in one cell, joined by a comma.
            Assert.Contains(">Tea,Coffee<", admin.Get("/helpdesk/Voteresult.aspx?activeid=" + id));
        }
    }
}
