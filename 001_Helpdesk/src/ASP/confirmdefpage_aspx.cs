/*
 * Builds the form page for a confirmation definition inside ContentPlaceHolder1 of
 * Navigation.master. FrameworkInitialize sets the master page, theme and culture, then registers
 * BuildContent as the template that fills the placeholder. BuildContent adds a list header control
 * and a hidden red message label. It then creates each form control with Make without placing it,
 * lays the controls out as a two-column HTML table through Row and adds a save button last. The
 * controls are stored in fields of the base ConfirmDefPage, and the Click events are wired to its
 * handlers.
 */
#pragma warning disable 1591
namespace ASP {
    using System;
    using System.Globalization;
    using System.Web.UI;
    using System.Web.UI.WebControls;

    /// <summary>
    /// Page class for ConfirmDefPage.aspx, a confirmation definition (who confirms which tickets or
    /// orders, at which level, serial or parallel, with which notice mails). Its markup is lost: the
    /// controls its code-behind ConfirmDefPage uses are laid out in a table in ContentPlaceHolder1 of
    /// the master page.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class confirmdefpage_aspx : global::ConfirmDefPage, System.Web.IHttpHandler {

        public confirmdefpage_aspx() {
            this.AppRelativeVirtualPath = "~/ConfirmDefPage.aspx";
            this.Server.ScriptTimeout = 30000000;
        }

        /// <summary>
        /// A missing resource key yields an empty string rather than null.
        /// </summary>
        private string Res(string key) {
            return Convert.ToString(this.GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Creates, skins, names and appends a control in one step, returning it typed so the
        /// caller can store it in a field.
        /// </summary>
        private T Add<T>(Control parent, T ctrl, string id) where T : WebControl {
            ctrl.TemplateControl = this;
            ctrl.ApplyStyleSheetSkin(this);
            ctrl.ID = id;
            parent.Controls.Add(ctrl);
            return ctrl;
        }

        // one row of the form: a caption, then the controls
        private void Row(Control parent, string caption, Label label, params Control[] controls) {
            // Writes one table row: the caption in the first cell and each control followed by a
            // non-breaking space in the second cell, including the last control.
            parent.Controls.Add(new LiteralControl("\r\n    <tr>\r\n      <td>"));
            // Passing a label lets a base-class field such as LabelCategoryList hold the caption
            // cell, and its Text is overwritten with the caption; with null an unnamed themed
            // label is made.
            if (label == null) {
                label = new Label();
                label.TemplateControl = this;
                label.ApplyStyleSheetSkin(this);
            }
            label.Text = caption;
            parent.Controls.Add(label);
            parent.Controls.Add(new LiteralControl("</td>\r\n      <td>"));
            foreach (Control c in controls) {
                parent.Controls.Add(c);
                parent.Controls.Add(new LiteralControl("&nbsp;"));
            }
            parent.Controls.Add(new LiteralControl("</td>\r\n    </tr>"));
        }

        /// <summary>
        /// Like Add, but leaves placement to a later Row call.
        /// </summary>
        private T Make<T>(T ctrl, string id) where T : WebControl {
            ctrl.TemplateControl = this;
            ctrl.ApplyStyleSheetSkin(this);
            ctrl.ID = id;
            return ctrl;
        }

        /// <summary>
        /// The ID and resource key match, except AssignedUser, whose caption comes from
        /// Assigned_User.
        /// </summary>
        private CheckBox Box(string id, string key) {
            CheckBox box = Make(new CheckBox(), id);
            box.Text = Res(key);
            return box;
        }

        /// <summary>
        /// Runs when the master page instantiates the content template into ContentPlaceHolder1.
        /// </summary>
        private void BuildContent(Control c) {
            ListHeader1 = new global::ASP.listheader_ascx();
            // Gives the directly constructed user control its page and runs its initialization,
            // which a control built in code needs before use.
            ListHeader1.InitializeAsUserControl(this);
            ListHeader1.ID = "ListHeader1";
            c.Controls.Add(ListHeader1);
            c.Controls.Add(new LiteralControl("\r\n  "));

            Label1 = Add(c, new Label(), "Label1");
            // Turning theming off keeps the Basic theme's skin from replacing the red ForeColor.
            Label1.EnableTheming = false;
            Label1.ForeColor = System.Drawing.Color.Red;
            Label1.Visible = false;
            c.Controls.Add(new LiteralControl("<br />\r\n  <table>"));

            // Controls are only created here; the Row calls below decide where each one appears.
            Name = Make(new TextBox(), "Name");
            Description = Make(new TextBox(), "Description");
            Date = Make(new TextBox(), "Date");
            Date.SkinID = "DateTextBox";
            Date.ReadOnly = true;
            EntityTypeList = Make(new DropDownList(), "EntityTypeList");
            Level = Make(new TextBox(), "Level");
            Level.SkinID = "ShortTextBox";
            ConfirmTypeList = Make(new DropDownList(), "ConfirmTypeList");
            LabelCategoryList = Make(new Label(), "LabelCategoryList");
            CategoryList = Make(new DropDownList(), "CategoryList");
            LabelTypeList = Make(new Label(), "LabelTypeList");
            TypeList = Make(new DropDownList(), "TypeList");
            UserList = Make(new DropDownList(), "UserList");
            TeamList = Make(new DropDownList(), "TeamList");
            DepartmentList = Make(new DropDownList(), "DepartmentList");
            UserDepartmentLeader = Box("UserDepartmentLeader", "UserDepartmentLeader");
            UserTeamLeader = Box("UserTeamLeader", "UserTeamLeader");
            AssignedUser = Box("AssignedUser", "Assigned_User");
            // Both start hidden, and AssetUser is later passed to Row as its row's caption, so the
            // caption and the list stay hidden together.
            AssetUser = Make(new Label(), "AssetUser");
            AssetUser.Visible = false;
            AssetUserList = Make(new DropDownList(), "AssetUserList");
            AssetUserList.Visible = false;
            ConfirmNotifyByEmail1 = Box("ConfirmNotifyByEmail1", "ConfirmNotifyByEmail1");
            Template1List = Make(new DropDownList(), "Template1List");
            Button_ShowTemplate1 = Make(new Button(), "Button_ShowTemplate1");
            Button_ShowTemplate1.Text = Res("Show");
            Button_ShowTemplate1.Click += new EventHandler(this.Button_ShowTemplate1_Click);
            ConfirmNotifyByEmail2 = Box("ConfirmNotifyByEmail2", "ConfirmNotifyByEmail2");
            Template2List = Make(new DropDownList(), "Template2List");
            Button_ShowTemplate2 = Make(new Button(), "Button_ShowTemplate2");
            Button_ShowTemplate2.Text = Res("Show");
            Button_ShowTemplate2.Click += new EventHandler(this.Button_ShowTemplate2_Click);
            ConfirmNotifyDueToDepartmentLeaders = Box("ConfirmNotifyDueToDepartmentLeaders", "ConfirmNotifyDueToDepartmentLeaders");
            Active = Box("Active", "Active");

            // The order of these calls is the row order in the table; two rows share the caption
            // Type, one for ConfirmTypeList and one for TypeList.
            Row(c, Res("Name"), null, Name);
            Row(c, Res("Description"), null, Description);
            Row(c, Res("Date"), null, Date);
            Row(c, Res("EntityType"), null, EntityTypeList);
            Row(c, Res("Level"), null, Level);
            Row(c, Res("Type"), null, ConfirmTypeList);
            Row(c, Res("Category"), LabelCategoryList, CategoryList);
            Row(c, Res("Type"), LabelTypeList, TypeList);
            Row(c, Res("ConfirmingUser"), null, UserList);
            Row(c, Res("Team"), null, TeamList);
            Row(c, Res("Department"), null, DepartmentList);
            // Rows with an empty caption place their checkboxes, lists and buttons under the row
            // above.
            Row(c, "", null, UserDepartmentLeader, UserTeamLeader, AssignedUser);
            Row(c, Res("AssetUser"), AssetUser, AssetUserList);
            Row(c, Res("Notification"), null, ConfirmNotifyByEmail1, Template1List, Button_ShowTemplate1);
            Row(c, "", null, ConfirmNotifyByEmail2, Template2List, Button_ShowTemplate2);
            Row(c, "", null, ConfirmNotifyDueToDepartmentLeaders);
            Row(c, "", null, Active);
            c.Controls.Add(new LiteralControl("\r\n  </table>\r\n  "));

            Button_Save = Add(c, new Button(), "Button_Save");
            Button_Save.Text = Res("Save");
            Button_Save.Click += new EventHandler(this.Button_Save_Click);
            c.Controls.Add(new LiteralControl("\r\n"));
        }

        /// <summary>
        /// Runs before PreInit, so the master page and theme set here take effect for this request.
        /// </summary>
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.MasterPageFile = "~/Navigation.master";
            this.EnableEventValidation = false;
            this.Theme = "Basic";
            this.ViewStateEncryptionMode = ViewStateEncryptionMode.Never;
            // Called here before BuildContent runs, so every Res lookup for captions happens
            // afterwards.
            this.InitializeCulture();
            this.AddContentTemplate("ContentPlaceHolder1", new CompiledTemplateBuilder(this.BuildContent));
            ((IParserAccessor)this).AddParsedSubObject(new LiteralControl("\r\n"));
        }

        public override int GetTypeHashCode() {
            return 1409622835;
        }

        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
#pragma warning restore 1591
