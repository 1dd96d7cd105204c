using System;
using System.Collections.Generic;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// News on the start page (helpdesk/Default), its page (viewnews) and the portal list (news_list, an
    /// asp:SqlDataSource over the SQL Server stand-in). News rows are entered in the database: the site has no news editor.
    /// </summary>
    public class NewsTests
    {
        [Fact]
        public void A_news_item_shows_on_the_start_page_and_on_its_own_page()
        {
            string title = "Network maintenance " + Guid.NewGuid().ToString("N").Substring(0, 8);
            string id = HttpExtras.Sql("insert into helpdesk_news (catid, title, contents, author, istop) values (1, :'title', :'body', 'admin', 0) returning id;",
                new Dictionary<string, string> { { "title", title }, { "body", "<p>Saturday 8:00, " + title + "</p>" } });

            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("/helpdesk/Default.aspx");
            Assert.Contains("viewnews.aspx?id=" + id + "\">" + title + "<", s.Html);
            s.Get("/helpdesk/viewnews.aspx?id=" + id);
            Assert.Contains("<h2>" + title + "</h2>", s.Html);
            Assert.Contains("<p>Saturday 8:00, " + title + "</p>", s.Html);
        }

        [Fact]
        public void The_portal_news_list_reads_its_items_through_its_data_source()
        {
            string title = "Portal news " + Guid.NewGuid().ToString("N").Substring(0, 8);
            HttpExtras.Sql("insert into website_news (title, username, contents) values (:'title', 'editor', 'body of the portal news');",
                new Dictionary<string, string> { { "title", title } });
            SiteClient s = Site.Open();
            s.Get("/helpdesk/news_list.aspx");
            Assert.Equal(200, s.Status);
            Assert.Contains(title, s.Html);
            Assert.Contains("Posted By: [editor]", s.Html);
        }
    }
}
