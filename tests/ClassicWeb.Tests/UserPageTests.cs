/*
 * Drives the user, role, team and department pages through a logged-in admin client, adding a
 * random suffix to every name so that tests can share one database. Each test finds its new record
 * by filtering or scanning a list and reading the id from the row's edit button through Lists. It
 * then reloads the record page to check what was stored. Role rights are set by posting the grid's
 * checkbox names directly through PageForm.Post, and their effect is checked by logging in as the
 * new user.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // People: users (UserList/UserPage), teams, departments and roles (TeamPage, DepartmentPage, RolePage).
    public class UserPageTests
    {
        /// <summary>
        /// This is the save button's full name as posted in the form, for the calls that need that
        /// name rather than its short id.
        /// </summary>
        const string Save = "ctl00$ContentPlaceHolder1$Button_Save";

        [Fact]
        public void User_WithoutUsername_IsRefused_ThenCreatedEditedFoundAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "u" + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Get("UserList.aspx");
            s.Submit(null, "Button_Insert");
            // An empty Username is posted first, so the warning is checked before any user exists.
            s.PostBack(Save, "", new Dictionary<string, string> { { "Username", "" } });
            Assert.Contains("Warning username must be non empty", s.Html);

            s.PostBack(Save, "", new Dictionary<string, string> { { "Username", name }, { "Surname", "First" }, { "Password", "pw" }, { "Password2", "pw" } });
            Assert.EndsWith("/UserList.aspx", s.Url.AbsolutePath);
            int id = Lists.Find(s, "UserList.aspx", "ListFilter$TextBox0", name, "UserPage");

            s.Get("UserPage.aspx?ID=" + id);
            Assert.Equal(name, s.Field("Username"));
            // No Password fields are posted here, which the later login with pw relies on.
            s.PostBack(Save, "", new Dictionary<string, string> { { "Surname", "Second" }, { "Profession", "Clerk" }, { "Item3", "Room 3" } });
            s.Get("UserPage.aspx?ID=" + id);
            Assert.Equal("Second", s.Field("Surname"));
            Assert.Equal("Clerk", s.Field("Profession"));
            Assert.Equal("Room 3", s.Field("Item3"));
            // renamed to another user's name, the user is refused
            s.PostBack(Save, "", new Dictionary<string, string> { { "Username", "admin" } });
            Assert.Contains("Error username exists", s.Html);
            s.Get("UserPage.aspx?ID=" + id);
            Assert.Equal(name, s.Field("Username"));
            // saved without a new password, the user keeps the old one
            Assert.EndsWith("/Default.aspx", Site.LogIn(name, "pw").Url.AbsolutePath);

            Lists.Find(s, "UserList.aspx", "ListFilter$TextBox0", name, "UserPage");
            // Presses the first ID_DELETE button in the filtered list, which relies on the filter
            // leaving only this user.
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"").Groups[1].Value);
            Assert.DoesNotContain(">" + name + "<", s.Html);
        }

        [Fact]
        public void User_InTeamAndDepartment_WithRole_SeesTheRoleRightsInTheMenu()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string tag = Guid.NewGuid().ToString("N").Substring(0, 6);

            // a role that may do everything but view the roles
            s.Get("RoleList.aspx");
            s.Submit(null, "Button_Insert");
            // The ctl row id of the Roles entry is read from the page rather than hard coded.
            string roles = Regex.Match(s.Html, "<td>Roles</td><td>\\s*<input id=\"[^\"]*_(ctl\\d+)_chkSelect\"").Groups[1].Value;
            Assert.NotEqual("", roles);
            // The array names the boxes to leave clear, here only the Roles view box. A 302 answer
            // shows the save redirected away from the form.
            Assert.Equal(302, PageForm.Post(s, new Dictionary<string, string> { { "Name", "Role " + tag }, { Save, "Save" } },
                new[] { "GridView1$" + roles + "$chkSelect" }, null, null, null).Status);
            s.Get("RoleList.aspx");
            // The role's id is needed both to assign it to the user and to request its page
            // directly later.
            int role = Lists.IdOf(s, "RolePage", "Role " + tag);

            s.Get("TeamList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", "Team " + tag } }, "Button_Save");
            s.Get("DepartmentList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", "Dept " + tag } }, "Button_Save");

            string name = "m" + tag;
            s.Get("UserList.aspx");
            s.Submit(null, "Button_Insert");
            // RoleList takes the role's id as its value.
            s.PostBack(Save, "", new Dictionary<string, string> { { "Username", name }, { "Password", "pw" }, { "Password2", "pw" }, { "RoleList", role.ToString() } });
            int id = Lists.Find(s, "UserList.aspx", "ListFilter$TextBox0", name, "UserPage");

            s.Get("UserPage.aspx?ID=" + id);
            // Tick finds the box in the row linking to the new team within the grid of teams
            // offered for adding; Button_TeamAdd then adds it.
            s.Submit(new Dictionary<string, string> { { Tick(s, "GridView_UserTeams2", "Team " + tag), "on" } }, "Button_TeamAdd");
            s.Submit(new Dictionary<string, string> { { Tick(s, "GridView_UserDepartments2", "Dept " + tag), "on" } }, "Button_DepartmentAdd");
            s.Get("UserPage.aspx?ID=" + id);
            // After a reload, the team and department must appear as links in the user's own
            // grids.
            Assert.Matches("GridView_UserTeams_ctl\\d+_PageLink\"[^>]*>Team " + tag + "<", s.Html);
            Assert.Matches("GridView_UserDepartments_ctl\\d+_PageLink\"[^>]*>Dept " + tag + "<", s.Html);

            SiteClient member = Site.LogIn(name, "pw");
            Assert.EndsWith("/Default.aspx", member.Url.AbsolutePath);
            Assert.Contains("href=\"UserList.aspx\"", member.Html);
            Assert.Contains("href=\"Settings.aspx\"", member.Html);
            Assert.DoesNotContain("href=\"RoleList.aspx\"", member.Html);
            // Without the Roles view right, opening RoleList or a RolePage directly sends the
            // member back to Default.aspx, just as the menu hides the link.
            member.Get("RoleList.aspx");
            Assert.EndsWith("/Default.aspx", member.Url.AbsolutePath);
            member.Get("RolePage.aspx?ID=" + role);
            Assert.EndsWith("/Default.aspx", member.Url.AbsolutePath);
        }

        [Fact]
        public void Role_KeepsItsLimitsPerSiteMapEntry_IsRenamedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Role " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("RoleList.aspx");
            s.Submit(null, "Button_Insert");
            // The Users row is used for this test: its update and delete boxes are named to be
            // left clear, while select stays ticked.
            string users = Regex.Match(s.Html, "<td>Users</td><td>\\s*<input id=\"[^\"]*_(ctl\\d+)_chkSelect\"").Groups[1].Value;
            Assert.Equal(302, PageForm.Post(s, new Dictionary<string, string> { { "Name", name }, { Save, "Save" } },
                new[] { "GridView1$" + users + "$chkUpdate", "GridView1$" + users + "$chkDelete" }, null, null, null).Status);
            s.Get("RoleList.aspx");
            int role = Lists.IdOf(s, "RolePage", name);

            s.Get("RolePage.aspx?ID=" + role);
            // A ticked box reads as on and a clear one as null.
            Assert.Equal("on", s.Field("GridView1$" + users + "$chkSelect"));
            Assert.Null(s.Field("GridView1$" + users + "$chkUpdate"));
            Assert.Null(s.Field("GridView1$" + users + "$chkDelete"));
            // Renaming through Button_Save must not tick the cleared boxes again, which the reload
            // checks.
            s.Submit(new Dictionary<string, string> { { "Name", name + " v2" } }, "Button_Save");
            s.Get("RolePage.aspx?ID=" + role);
            Assert.Equal(name + " v2", s.Field("Name"));
            Assert.Null(s.Field("GridView1$" + users + "$chkUpdate"));

            s.Get("RoleList.aspx");
            // The lazy match with its negative lookahead cannot cross another row's ID_DELETE
            // before reaching the name. So the button taken is the one in the renamed role's row,
            // not in a role listed earlier.
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"(?:(?!\\$ID_DELETE\").)*?>" + Regex.Escape(name + " v2") + "<", RegexOptions.Singleline).Groups[1].Value);
            Assert.DoesNotContain(">" + name + " v2<", s.Html);
        }

        [Fact]
        public void UserPhoto_IsUploaded_AndShownInThePage()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "p" + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Get("UserList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack(Save, "", new Dictionary<string, string> { { "Username", name } });
            int id = Lists.Find(s, "UserList.aspx", "ListFilter$TextBox0", name, "UserPage");

            s.Get("UserPage.aspx?ID=" + id);
            s.Submit(null, "Button_PhotoInsert");
            // These are the uploaded bytes; the download must return them unchanged.
            byte[] png = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR42mP4z8DwHwAFAAH/q842iQAAAABJRU5ErkJggg==");
            // The file is posted under FileUpload1 as me.png, together with the description and
            // the photo save button.
            PageForm.Post(s, new Dictionary<string, string> { { "FileDescription", "me" }, { "ctl00$ContentPlaceHolder1$Button_PhotoSave", "Save" } }, null, "FileUpload1", "me.png", png);

            s.Get("UserPage.aspx?ID=" + id);
            Match img = Regex.Match(s.Html, "src=\"(DownloadFile\\.aspx\\?Type=Image&amp;ID=\\d+)\"");
            Assert.True(img.Success, "no photo in the page");
            // &amp; is how & appears inside the HTML attribute, so it is turned back before the
            // image is requested.
            PageForm.Result photo = PageForm.Get(s, img.Groups[1].Value.Replace("&amp;", "&"));
            Assert.Equal(png, photo.Body);
            // An inline disposition lets the browser show the image in the page instead of saving
            // it.
            Assert.StartsWith("inline", photo.Disposition);
        }

        // the name of the selection box in the row of the grid that links to the given name
        static string Tick(SiteClient s, string grid, string name)
        {
            // Singleline lets .*? cross line breaks. The lazy match takes the first select box of
            // the given grid after the link text, which is taken to be the box in that link's row.
            Match m = Regex.Match(s.Html, ">" + Regex.Escape(name) + "</a>.*?name=\"([^\"]*" + grid + "\\$ctl\\d+\\$chkSelect)\"", RegexOptions.Singleline);
            Assert.True(m.Success, name + " is not offered in " + grid);
            return m.Groups[1].Value;
        }
    }

    /// <summary>
    /// These helpers read record ids out of list pages' HTML for the tests above.
    /// </summary>
    static class Lists
    {
        /// <summary>Opens the list, filters it on one text field and returns the id of the row the value names.</summary>
        public static int Find(SiteClient s, string list, string filterField, string value, string page)
        {
            s.Get(list);
            s.Submit(new Dictionary<string, string> { { filterField, value } }, "buttonFilter");
            return IdOf(s, page, value);
        }

        /// <summary>The id of the one row a filtered list shows (lists that do not show the filtered column).</summary>
        public static int OnlyRow(SiteClient s, string list, string filterField, string value, string page)
        {
            s.Get(list);
            s.Submit(new Dictionary<string, string> { { filterField, value } }, "buttonFilter");
            // The edit button holds its page address inside an HTML-encoded quote, so the id is
            // the digits between ID= and &quot;. Exactly one such row must be shown.
            MatchCollection rows = Regex.Matches(s.Html, page + "\\.aspx\\?ID=(\\d+)&quot;");
            Assert.Equal(1, rows.Count);
            return int.Parse(rows[0].Groups[1].Value);
        }

        /// <summary>The id that the edit button of the row showing the text posts to its page.</summary>
        public static int IdOf(SiteClient s, string page, string text)
        {
            // Matches from an edit button's ID= address to the end of its cell, then lazily skips
            // cells that hold only plain text, then needs a cell whose whole text, optionally
            // inside a link, is text. No tags other than plain cells may lie between them, so the
            // match cannot run from one row's button into a later row's text. Regex.Escape keeps
            // any special characters in text literal.
            Match m = Regex.Match(s.Html, page + "\\.aspx\\?ID=(\\d+)&quot;[^>]*/></td>(<td[^>]*>[^<]*</td>)*?<td[^>]*>(<a[^>]*>)?" + Regex.Escape(text) + "<");
            Assert.True(m.Success, text + " is not in the list");
            return int.Parse(m.Groups[1].Value);
        }
    }
}
