/*
 * Runs an FAQ entry through creation, lookup by the list filter, editing of keywords and rating,
 * and deletion until its page reports the record missing. A second test builds the search index
 * after adding an FAQ and a download that share a random word. It checks that searching with both
 * kinds ticked finds both, and that unticking downloads leaves only the FAQ.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Knowledge: FAQ entries (FaqList/FaqPage with rating) and the full-text search over FAQ and downloads.
    public class FaqPageTests
    {
        [Fact]
        public void Faq_IsCreatedFoundEditedRatedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string symptoms = "Printer blank " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("FaqList.aspx");
            s.Submit(null, "Button_Insert");
            // ProblemDesc is entered as escaped HTML and must read back unchanged.
            s.Submit(new Dictionary<string, string> { { "Symptoms", symptoms }, { "ProblemDesc", "&lt;p&gt;Blank pages&lt;/p&gt;" }, { "ResolutionDesc", "New toner" } }, "Button_Save");
            Assert.EndsWith("/FaqList.aspx", s.Url.AbsolutePath);
            int id = Lists.OnlyRow(s, "FaqList.aspx", "ListFilter$TextBox1", symptoms, "FaqPage");

            s.Get("FaqPage.aspx?ID=" + id);
            Assert.Equal(symptoms, s.Field("Symptoms"));
            Assert.Equal("&lt;p&gt;Blank pages&lt;/p&gt;", s.Field("ProblemDesc"));
            s.Submit(new Dictionary<string, string> { { "Keywords", "toner" }, { "Rating", "4" } }, "Button_Save");
            s.Get("FaqPage.aspx?ID=" + id);
            Assert.Equal("toner", s.Field("Keywords"));
            Assert.Equal("4", s.Field("Rating"));

            Lists.OnlyRow(s, "FaqList.aspx", "ListFilter$TextBox1", symptoms, "FaqPage");
            // The delete input's generated name is taken from the filtered list, and the input is
            // submitted as the clicked control.
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"").Groups[1].Value);
            s.Get("FaqPage.aspx?ID=" + id);
            Assert.Contains("Warning record not found", s.Html);
        }

        [Fact]
        public void Search_FindsFaqAndDownload_AndKeepsToTheTickedKinds()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            // "zq" plus eight hex digits gives a word very unlikely to appear anywhere else, so
            // the search hits can only be these two entries.
            string word = "zq" + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Get("FaqList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Symptoms", word }, { "ProblemDesc", "Scanner shows " + word } }, "Button_Save");
            int faq = Lists.OnlyRow(s, "FaqList.aspx", "ListFilter$TextBox1", word, "FaqPage");
            s.Get("DownloadList.aspx");
            s.Submit(null, "Button_Insert");
            // A download needs a file, which only PageForm can post.
            PageForm.Post(s, new Dictionary<string, string> { { "Name", "Tool " + word }, { "Description", "Fixes " + word }, { "__EVENTTARGET", "ctl00$ContentPlaceHolder1$Button_Save" } },
                null, "FileUpload1", "tool.bin", Encoding.UTF8.GetBytes(word));
            int download = Lists.OnlyRow(s, "DownloadList.aspx", "ListFilter$TextBox1", "Tool " + word, "DownloadPage");

            // the index is built from Settings
            s.Get("Settings.aspx");
            // The index is built only after both entries exist, so both are in it.
            s.Submit(null, "Button_CreateSearchIndex");

            // Enter in the search box clicks the search button: the box's script names the button's rendered id
            string button = Regex.Match(s.Html, "<input[^>]*name=\"ctl00\\$Button_Search\"[^>]*>").Value;
            string id = Regex.Match(button, "id=\"([^\"]+)\"").Groups[1].Value;
            Assert.NotEqual("", id);
            string enter = WebUtility.HtmlDecode(Regex.Match(s.Html, "<input[^>]*name=\"ctl00\\$SearchText\"[^>]*onkeydown=\"([^\"]*)\"").Groups[1].Value);
            Assert.Contains("document.getElementById('" + id + "').click()", enter);

            s.Submit(new Dictionary<string, string> { { "SearchText", word }, { "ctl00$CheckBox_FAQ", "on" }, { "ctl00$CheckBox_Downloads", "on" } }, "Button_Search");
            Assert.EndsWith("/SearchResults.aspx", s.Url.AbsolutePath);
            Assert.Contains("href=\"FaqPage.aspx?ID=" + faq + "\"", s.Html);
            Assert.Contains("href=\"DownloadPage.aspx?ID=" + download + "\"", s.Html);

            // FAQ only: the download box unticked
            PageForm.Result r = PageForm.Post(s, new Dictionary<string, string> { { "SearchText", word }, { "ctl00$Button_Search", "Search" } },
                new[] { "CheckBox_Downloads" }, null, null, null);
            // The search answers with a redirect that is not followed, so the results page is then
            // fetched in the same session.
            Assert.Equal(302, r.Status);
            s.Get("SearchResults.aspx");
            Assert.Contains("href=\"FaqPage.aspx?ID=" + faq + "\"", s.Html);
            Assert.DoesNotContain("DownloadPage.aspx?ID=" + download + "\"", s.Html);
        }
    }
}
