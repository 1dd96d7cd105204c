/*
 * Builds the whole control tree of the user list page in code and serves it as the HTTP handler
 * for ~/UserList.aspx under the Navigation.master master page. FrameworkInitialize sets the page
 * options and registers a content template. That template's build method assembles the header,
 * column and filter user controls, an ObjectDataSource that calls GLOBAL.GetUsers and
 * GLOBAL.DeleteUser, a 24-column GridView of user rows, selection fields, action buttons and a
 * collapsible bulk-edit panel. Each grid column's item template creates fresh controls for every
 * row, and their DataBinding handlers read that row's data item through DataBinder.Eval. The
 * control fields and event handlers it wires up belong to the UserList base class.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Data.SqlClient;
    
    
    /// <summary>
    /// Page class for UserList.aspx. It derives from UserList so every control it builds can be
    /// stored in the base class fields (ListHeader1, GridView1, PanelUpdate and so on) and wired to
    /// the base class event handlers. It also implements IHttpHandler so ASP.NET can hand requests
    /// to it directly.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class userlist_aspx : global::UserList, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Set once per AppDomain after the dependency list below has been built. It is static, so
        /// only the first constructed instance pays for building the list and every later instance
        /// reuses the result.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the wrapped list of the ten virtual paths this page depends on.
        /// FrameworkInitialize attaches it to each instance, so a change to any listed file is
        /// treated by ASP.NET as a change to this page.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// Runs for every request, because each request gets a new page instance. It fixes the
        /// page's virtual path, builds the static dependency list on the first construction only,
        /// and sets the script timeout.
        /// </summary>
        public userlist_aspx() {
            // Relative URLs in this page, such as "images/delete.gif" on the grid buttons, are
            // resolved against the folder of this application-relative path.
            this.AppRelativeVirtualPath = "~/UserList.aspx";
            // Guard for one-time initialization. A false value means no instance has built the
            // dependency list yet in this AppDomain.
            if ((global::ASP.userlist_aspx.@__initialized == false)) {
                string[] dependencies;
                // The array has exactly ten slots, one for each assignment below. Adding an
                // eleventh dependency needs a larger array, or index 10 throws
                // IndexOutOfRangeException.
                dependencies = new string[10];
                dependencies[0] = "~/ListColumns.ascx.cs";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/ListColumns.ascx";
                dependencies[4] = "~/UserList.aspx";
                dependencies[5] = "~/ListHeader.ascx";
                dependencies[6] = "~/UserList.aspx.cs";
                dependencies[7] = "~/ListHeader.ascx.cs";
                dependencies[8] = "~/ListFilter.ascx";
                dependencies[9] = "~/ListFilter.ascx.cs";
                // GetWrappedFileDependencies converts the plain path list into the form
                // AddWrappedFileDependencies accepts later in FrameworkInitialize. The flag is set
                // only after the list is stored, so a half-built list is never marked as ready.
                global::ASP.userlist_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.userlist_aspx.@__initialized = true;
            }
            // HttpServerUtility.ScriptTimeout is measured in seconds. It is set on every instance,
            // so every request to this page gets the same limit.
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// Creates the ListHeader user control, stores it in the ListHeader1 field of the base
        /// class and returns it to __BuildControlContent1, which adds it first in the content area.
        /// </summary>
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            // InitializeAsUserControl ties the user control to this page and lets it build its own
            // child controls. It must run before the control is added to the tree so the control
            // takes part in the page lifecycle from the start.
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the ListColumns user control the same way as the header. The control is kept in
        /// the ListColumns1 field and placed right after the header and a line break.
        /// </summary>
        private global::ASP.listcolumns_ascx @__BuildControlListColumns1() {
            global::ASP.listcolumns_ascx @__ctrl;
            @__ctrl = new global::ASP.listcolumns_ascx();
            this.ListColumns1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListColumns1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the ListFilter user control and stores it in the ListFilter field. The page
        /// places it between the column control and the message label.
        /// </summary>
        private global::ASP.listfilter_ascx @__BuildControlListFilter() {
            global::ASP.listfilter_ascx @__ctrl;
            @__ctrl = new global::ASP.listfilter_ascx();
            this.ListFilter = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListFilter";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Label1, a red label that starts hidden. It renders nothing until page code sets
        /// Visible to true, for example to show a message.
        /// </summary>
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // ApplyStyleSheetSkin runs before the explicit property assignments, so the values set
            // below override any style-sheet-theme skin.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // With theming turned off, the page's Basic theme cannot replace the red ForeColor or
            // the other values set here.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            // An invisible control is not rendered at all, so no element for it reaches the
            // browser until Visible becomes true.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Defines the single delete parameter, named USER_ID. The ObjectDataSource matches the
        /// GridView's data key USER_ID to this name when it calls DeleteUser.
        /// </summary>
        private global::System.Web.UI.WebControls.Parameter @__BuildControl__control3() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "USER_ID";
            // Because the type is Int32, the key value is converted to an integer before
            // DeleteUser is called. A key that cannot be converted makes the delete fail.
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the ObjectDataSource's DeleteParameters collection. At the moment it adds only the
        /// USER_ID parameter built just above.
        /// </summary>
        private void @__BuildControl__control2(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.Parameter @__parameter1;
            @__parameter1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__parameter1);
        }
        
        /// <summary>
        /// Builds the data source that feeds GridView1. On select it calls GetUsers on the type
        /// named GLOBAL, and on delete it calls DeleteUser with the USER_ID parameter. It has no
        /// insert or update methods, so the grid can only read and delete rows through it.
        /// </summary>
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            // GetUsers is called with no declared select parameters. Sorting and paging settings
            // on the grid therefore reach the data source without any sort or paging parameter.
            @__ctrl.SelectMethod = "GetUsers";
            // TypeName is resolved when the data source first calls a method. If no type named
            // GLOBAL can be loaded at that point, the select or delete throws.
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteUser";
            // The delete parameters are added while the data source is being built, so they are
            // already in place by the time the grid triggers a delete.
            this.@__BuildControl__control2(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds one row's delete image button. It is created again each time the delete column's
        /// template is instantiated, so every row has its own instance with the ID ID_DELETE inside
        /// that row's naming container.
        /// </summary>
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control7() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ID_DELETE";
            @__ctrl.ImageUrl = "images/delete.gif";
            // Inside a GridView, the command name "Delete" makes the grid delete this row. The
            // grid takes the row's USER_ID from DataKeys and passes it through ObjectDataSource1
            // to DeleteUser.
            @__ctrl.CommandName = "Delete";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            // The script text taken from the JS_AreYouSureDelete resource runs in the browser
            // before the postback. Script that returns false stops the postback, and with it the
            // delete.
            @__ctrl.OnClientClick = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item-template build method for column 0. It places the delete button between two
        /// whitespace literals inside the cell container it receives.
        /// </summary>
        private void @__BuildControl__control6(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Literal whitespace from the page markup is kept as LiteralControls. It only affects
            // the rendered HTML, not behavior.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.ImageButton @__control8;
            @__control8 = this.@__BuildControl__control7();
            @__parser.AddParsedSubObject(@__control8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));
        }
        
        /// <summary>
        /// Column 0, the delete column. Its item template runs __BuildControl__control6 for each
        /// data row.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control5() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            // The null extract method means the template supports only one-way display. No values
            // are read back from these controls for updates.
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control6), null);
            // With the header turned off, this column's header cell stays empty instead of showing
            // a title.
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds one row's edit image button. It has no CommandName, so clicking it does not raise
        /// a grid command. It posts the form to the page given by PostBackUrl, which is set during
        /// data binding.
        /// </summary>
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control10() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Edit";
            @__ctrl.ImageUrl = "images/edit.gif";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            // The URL depends on the row's data, so it can only be filled in once the row is
            // bound, through the handler below.
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control10);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the edit button's row is data-bound. It points the button at UserPage.aspx for
        /// that row's user.
        /// </summary>
        public void __DataBinding__control10(object sender, System.EventArgs e) {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = ((global::System.Web.UI.WebControls.ImageButton)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            // The binding container is the GridViewRow that holds the button. The cast fails with
            // InvalidCastException if the button sits in a container that does not implement
            // IDataItemContainer.
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // String concatenation appends the USER_ID value to the query string. For example,
            // USER_ID 42 gives "UserPage.aspx?ID=42", and a null value gives "UserPage.aspx?ID=".
            @__ctrl.PostBackUrl = System.Convert.ToString(System.Convert.ToString("UserPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ID")), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item-template build method for column 1. It adds only the edit button, with no
        /// surrounding whitespace.
        /// </summary>
        private void @__BuildControl__control9(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.ImageButton @__ctrl13;
            @__ctrl13 = this.@__BuildControl__control10();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl13);
        }
        
        /// <summary>
        /// Column 1, the edit column. Like the delete column, it has no header text and no sort
        /// expression.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control8() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows USER_USERNAME in column 2. The constructor arguments (1,
        /// 1) give it one static text slot and one data-bound slot, and the handler fills index 0
        /// of the data-bound slot.
        /// </summary>
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control13() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control13);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the username cell for the row being bound. Every text column in this grid follows
        /// the same steps: find the row's data item, evaluate one field, format it and encode it.
        /// </summary>
        public void __DataBind__control13(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // Convert.ToString formats with the current culture and turns null into an empty
            // string. HtmlEncode then makes markup in the value show as plain text, so a username
            // "<b>x" renders as "&lt;b&gt;x".
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_USERNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control12(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl11;
            @__ctrl11 = this.@__BuildControl__control13();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl11);
        }
        
        /// <summary>
        /// Column 2. Clicking its header raises Sorting with the expression USER_USERNAME.
        /// GridView1_Sorting receives that event through the wiring in __BuildControlGridView1.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control11() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);
            // A column can be sorted only when it has a SortExpression. Columns 0, 1 and 23 set
            // none, so their headers are not sort links.
            @__ctrl.SortExpression = "USER_USERNAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Username"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control16() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control16);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_NAME into column 3, using the same encode-and-format steps as the username
        /// column.
        /// </summary>
        public void __DataBind__control16(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control15(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl15;
            @__ctrl15 = this.@__BuildControl__control16();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl15);
        }
        
        /// <summary>
        /// Column 3 shows USER_NAME. Its header text comes from the global resource key
        /// "Firstname".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control14() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control15), null);
            @__ctrl.SortExpression = "USER_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Firstname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control19() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control19);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_SURNAME into column 4. An empty or null surname gives an empty cell.
        /// </summary>
        public void __DataBind__control19(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_SURNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control18(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl17;
            @__ctrl17 = this.@__BuildControl__control19();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl17);
        }
        
        /// <summary>
        /// Column 4 shows USER_SURNAME and sorts on it. Its header comes from the resource key
        /// "Surname".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control17() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control18), null);
            @__ctrl.SortExpression = "USER_SURNAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Surname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control22() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control22);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_NUMBER into column 5. A numeric value is formatted with the current culture
        /// before it is encoded.
        /// </summary>
        public void __DataBind__control22(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_NUMBER"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control21(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl19;
            @__ctrl19 = this.@__BuildControl__control22();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl19);
        }
        
        /// <summary>
        /// Column 5 shows USER_NUMBER under the resource header "Number".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control20() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control21), null);
            @__ctrl.SortExpression = "USER_NUMBER";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Number"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that sits inside the email link and shows the address as the link
        /// text.
        /// </summary>
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control26() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control26);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the visible link text to the encoded USER_EMAIL value. The anchor's own handler
        /// sets the link target separately.
        /// </summary>
        public void __DataBind__control26(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_EMAIL"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row email anchor (ID UserEmailLink). The literal is added as its only
        /// child, so the anchor renders the address as its text.
        /// </summary>
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control25() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "UserEmailLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl20;
            @__ctrl20 = this.@__BuildControl__control26();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl20);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control25);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the email anchor is data-bound and sets its link target.
        /// </summary>
        public void __DataBinding__control25(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // The HRef is "mailto:" followed by the raw USER_EMAIL value, which is not
            // HTML-encoded. A null email leaves just "mailto:".
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString("mailto:" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_EMAIL")), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item-template build method for column 6. It wraps the email anchor in whitespace
        /// literals.
        /// </summary>
        private void @__BuildControl__control24(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  \t\t\t"));
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl23;
            @__ctrl23 = this.@__BuildControl__control25();
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));
        }
        
        /// <summary>
        /// Column 6, the email column. It sorts on USER_EMAIL and takes its header from the
        /// resource key "Email".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control23() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control24), null);
            @__ctrl.SortExpression = "USER_EMAIL";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control29() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control29);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_DEPARTMENT into column 7 as encoded text.
        /// </summary>
        public void __DataBind__control29(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_DEPARTMENT"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control28(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl27;
            @__ctrl27 = this.@__BuildControl__control29();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl27);
        }
        
        /// <summary>
        /// Column 7 shows USER_DEPARTMENT under the resource header "Department".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control27() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control28), null);
            @__ctrl.SortExpression = "USER_DEPARTMENT";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Department"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control32() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control32);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_PHONE into column 8. The value is encoded, so characters such as "&amp;" show
        /// literally.
        /// </summary>
        public void __DataBind__control32(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_PHONE"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control31(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl31;
            @__ctrl31 = this.@__BuildControl__control32();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl31);
        }
        
        /// <summary>
        /// Column 8 shows USER_PHONE, sorts on it, and takes its header from the resource key
        /// "Phone".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control30() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control31), null);
            @__ctrl.SortExpression = "USER_PHONE";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Phone"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control35() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control35);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_PROFESSION into column 9.
        /// </summary>
        public void __DataBind__control35(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_PROFESSION"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control34(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl35;
            @__ctrl35 = this.@__BuildControl__control35();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl35);
        }
        
        /// <summary>
        /// Column 9 shows USER_PROFESSION under the resource header "Profession".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control33() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control34), null);
            @__ctrl.SortExpression = "USER_PROFESSION";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Profession"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control38() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control38);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_ITEM1 into column 10, encoded in the same way as the other text columns.
        /// </summary>
        public void __DataBind__control38(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ITEM1"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control37(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl39;
            @__ctrl39 = this.@__BuildControl__control38();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl39);
        }
        
        /// <summary>
        /// Column 10 shows USER_ITEM1. It is the first of four item columns, 10 to 13.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control36() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control37), null);
            // Columns 10 to 13 use the fixed header texts "[1]" to "[4]" instead of resource
            // lookups, so these headers are the same in every language.
            @__ctrl.HeaderText = "[1]";
            @__ctrl.SortExpression = "USER_ITEM1";
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control41() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control41);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_ITEM2 into column 11.
        /// </summary>
        public void __DataBind__control41(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ITEM2"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control40(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl43;
            @__ctrl43 = this.@__BuildControl__control41();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl43);
        }
        
        /// <summary>
        /// Column 11 shows USER_ITEM2 under the fixed header "[2]".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control39() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control40), null);
            @__ctrl.HeaderText = "[2]";
            @__ctrl.SortExpression = "USER_ITEM2";
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control44() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control44);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_ITEM3 into column 12.
        /// </summary>
        public void __DataBind__control44(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ITEM3"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control43(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl47;
            @__ctrl47 = this.@__BuildControl__control44();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl47);
        }
        
        /// <summary>
        /// Column 12 shows USER_ITEM3 under the fixed header "[3]".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control42() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control43), null);
            @__ctrl.HeaderText = "[3]";
            @__ctrl.SortExpression = "USER_ITEM3";
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control47() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control47);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_ITEM4 into column 13.
        /// </summary>
        public void __DataBind__control47(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ITEM4"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control46(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl51;
            @__ctrl51 = this.@__BuildControl__control47();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl51);
        }
        
        /// <summary>
        /// Column 13 shows USER_ITEM4 under the fixed header "[4]", the last of the item columns.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control45() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control46), null);
            @__ctrl.HeaderText = "[4]";
            @__ctrl.SortExpression = "USER_ITEM4";
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control50() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control50);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_NOTE into column 14. The note is shown in full and encoded, so any line
        /// breaks in it stay as plain whitespace in the HTML.
        /// </summary>
        public void __DataBind__control50(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_NOTE"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control49(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl55;
            @__ctrl55 = this.@__BuildControl__control50();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl55);
        }
        
        /// <summary>
        /// Column 14 shows USER_NOTE under the resource header "Note".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control48() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control49), null);
            @__ctrl.SortExpression = "USER_NOTE";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Note"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control53() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control53);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds ROLE_NAME into column 15. The name is read straight from the row's data item, so
        /// GetUsers must return a ROLE_NAME field or DataBinder.Eval throws.
        /// </summary>
        public void __DataBind__control53(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ROLE_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control52(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl59;
            @__ctrl59 = this.@__BuildControl__control53();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl59);
        }
        
        /// <summary>
        /// Column 15 shows ROLE_NAME and sorts on it, under the resource header "Role".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control51() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control52), null);
            @__ctrl.SortExpression = "ROLE_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Role"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that supplies the customer link's text.
        /// </summary>
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control57() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control57);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the customer link's text to the encoded CUSTOMER_NAME value.
        /// </summary>
        public void __DataBind__control57(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row customer anchor (ID CustomerPageLink). Its text is the customer name
        /// and its target depends on CUSTOMER_ID.
        /// </summary>
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control56() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "CustomerPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl63;
            @__ctrl63 = this.@__BuildControl__control57();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl63);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control56);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the customer anchor is data-bound and points it at that row's customer page.
        /// </summary>
        public void __DataBinding__control56(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // For example, CUSTOMER_ID 5 gives "CustomerPage.aspx?ID=5". A null ID gives
            // "CustomerPage.aspx?ID=", and the name text may still show.
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString("CustomerPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_ID")), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item-template build method for column 16. It adds only the customer anchor.
        /// </summary>
        private void @__BuildControl__control55(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl55;
            @__ctrl55 = this.@__BuildControl__control56();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl55);
        }
        
        /// <summary>
        /// Column 16 sorts on CUSTOMER_NAME, even though the link target uses CUSTOMER_ID.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control54() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control55), null);
            @__ctrl.SortExpression = "CUSTOMER_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Customer"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control60() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control60);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills column 17 with the user's last log-on date.
        /// </summary>
        public void __DataBind__control60(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // The raw USER_LASTON_DATE value is passed to GLOBAL.GetObjectDate, and whatever it
            // returns is converted to a string with the current culture. No HtmlEncode is applied
            // here.
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(global::GLOBAL.GetObjectDate(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_LASTON_DATE")), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        private void @__BuildControl__control59(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl63;
            @__ctrl63 = this.@__BuildControl__control60();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl63);
        }
        
        /// <summary>
        /// Column 17 sorts on the raw USER_LASTON_DATE field, not on the formatted text the cell
        /// shows.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control58() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control59), null);
            @__ctrl.SortExpression = "USER_LASTON_DATE";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Last On Date"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control63() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control63);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_LASTON_IP into column 18 as encoded text.
        /// </summary>
        public void __DataBind__control63(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_LASTON_IP"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control62(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl67;
            @__ctrl67 = this.@__BuildControl__control63();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl67);
        }
        
        /// <summary>
        /// Column 18 shows USER_LASTON_IP under the resource header "Last On IP".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control61() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control62), null);
            @__ctrl.SortExpression = "USER_LASTON_IP";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Last On IP"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control66() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control66);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills column 19 with an organisational unit name looked up from the row's ID.
        /// </summary>
        public void __DataBind__control66(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // USER_ORGUNIT_ID is converted to Int32 before GLOBAL.GetOrgUnitNameByID is called. A
            // null value converts to 0, and a DBNull or non-numeric value makes Convert.ToInt32
            // throw. The returned name is then encoded.
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::GLOBAL.GetOrgUnitNameByID(System.Convert.ToInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ORGUNIT_ID"))), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control65(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl71;
            @__ctrl71 = this.@__BuildControl__control66();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl71);
        }
        
        /// <summary>
        /// Column 19 sorts on USER_ORGUNIT_ID, so the order follows the numeric IDs rather than the
        /// names shown in the cells.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control64() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control65), null);
            @__ctrl.SortExpression = "USER_ORGUNIT_ID";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnit"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control69() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control69);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds ITEMTYPE_NAME into column 20.
        /// </summary>
        public void __DataBind__control69(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ITEMTYPE_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control68(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl75;
            @__ctrl75 = this.@__BuildControl__control69();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl75);
        }
        
        /// <summary>
        /// Column 20 shows ITEMTYPE_NAME under the resource header "Type".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control67() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control68), null);
            @__ctrl.SortExpression = "ITEMTYPE_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control72() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control72);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds USER_AWAYUNTIL_DATE into column 21. A DateTime value is formatted with the current
        /// culture's default date and time pattern, and null gives an empty cell.
        /// </summary>
        public void __DataBind__control72(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_AWAYUNTIL_DATE"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        private void @__BuildControl__control71(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl79;
            @__ctrl79 = this.@__BuildControl__control72();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl79);
        }
        
        /// <summary>
        /// Column 21 shows USER_AWAYUNTIL_DATE under the resource header "Away until".
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control70() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control71), null);
            @__ctrl.SortExpression = "USER_AWAYUNTIL_DATE";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Away until"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control75() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control75);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills column 22 with a localized Yes or No based on the lowest bit of USER_STATUS.
        /// </summary>
        public void __DataBind__control75(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // The temporary variables only hold the target control, slot index 0 and the chosen
            // text for the single SetDataBoundString call at the end.
            global::System.Web.UI.DataBoundLiteralControl @__tmp5;
            @__tmp5 = @__ctrl;
            int @__tmp6;
            @__tmp6 = 0;
            string @__tmp7;
            // Only bit 0 matters. Status 5 gives 5 & 1 = 1, which is true, so Yes is shown. Status
            // 4 gives 0, so No is shown. A null status converts to 0 and shows No, while DBNull
            // makes Convert.ToInt32 throw.
            if (!System.Convert.ToBoolean(System.Convert.ToInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_STATUS")) & 1)) {
                // Resources.Resource.No and Yes are read in the current UI culture, and the chosen
                // text is not HTML-encoded.
                @__tmp7 = Resources.Resource.No;
            }
            else {
                @__tmp7 = Resources.Resource.Yes;
            }
            // Writes the chosen text into the literal's only data-bound slot.
            @__tmp5.SetDataBoundString(@__tmp6, System.Convert.ToString(@__tmp7, System.Globalization.CultureInfo.CurrentCulture));
        }
        
        private void @__BuildControl__control74(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl83;
            @__ctrl83 = this.@__BuildControl__control75();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl83);
        }
        
        /// <summary>
        /// Column 22 shows the active flag and sorts on the whole USER_STATUS value, not just bit
        /// 0.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control73() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control74), null);
            @__ctrl.SortExpression = "USER_STATUS";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Active"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds one row's selection check box. Every row's box has the ID chkSelect, which stays
        /// unique on the client because each GridViewRow is its own naming container.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control78() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private void @__BuildControl__control77(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl87;
            @__ctrl87 = this.@__BuildControl__control78();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl87);
        }
        
        /// <summary>
        /// Builds the select-all check box that appears in the Select column's header row.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control80() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelectAll";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private void @__BuildControl__control79(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl91;
            @__ctrl91 = this.@__BuildControl__control80();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl91);
        }
        
        /// <summary>
        /// Builds LabelTotal, the bold footer label in the Select column. Its text is empty here
        /// and only appears if page code sets it.
        /// </summary>
        private global::System.Web.UI.WebControls.Label @__BuildControl__control82() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            // FromArgb(129, 0, 0) means red 129, green 0, blue 0, a dark red. Theming is turned
            // off so the theme cannot replace this color.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(129)), ((int)(0)), ((int)(0)));
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        private void @__BuildControl__control81(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Label @__ctrl95;
            @__ctrl95 = this.@__BuildControl__control82();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl95);
        }
        
        /// <summary>
        /// Column 23, the Select column. It defines separate item, header and footer templates.
        /// </summary>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control76() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            // The item template is bindable and runs once per data row, giving each row its own
            // chkSelect.
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control77), null);
            // Header and footer templates use the non-bindable builder because they read no row
            // data.
            @__ctrl.HeaderTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control79));
            // The footer template only renders because GridView1 sets ShowFooter to true.
            @__ctrl.FooterTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control81));
            // When a HeaderTemplate is present, the grid renders the template instead of
            // HeaderText. This text therefore shows only if the header template is removed.
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the 24 columns to GridView1.Columns. A column's index in that collection equals its
        /// position here, so code that uses indexes must change if the order changes.
        /// </summary>
        private void @__BuildControl__control4(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            // Index 0 is delete and index 1 is edit. Indexes 2 to 9 are username to profession, 10
            // to 13 are the item columns, 14 is note and 15 is role. Indexes 16 to 22 are
            // customer, last-on date, last-on IP, org unit, type, away-until and active.
            global::System.Web.UI.WebControls.TemplateField @__field1;
            @__field1 = this.@__BuildControl__control5();
            @__ctrl.Add(@__field1);
            global::System.Web.UI.WebControls.TemplateField @__field2;
            @__field2 = this.@__BuildControl__control8();
            @__ctrl.Add(@__field2);
            global::System.Web.UI.WebControls.TemplateField @__field3;
            @__field3 = this.@__BuildControl__control11();
            @__ctrl.Add(@__field3);
            global::System.Web.UI.WebControls.TemplateField @__field4;
            @__field4 = this.@__BuildControl__control14();
            @__ctrl.Add(@__field4);
            global::System.Web.UI.WebControls.TemplateField @__field5;
            @__field5 = this.@__BuildControl__control17();
            @__ctrl.Add(@__field5);
            global::System.Web.UI.WebControls.TemplateField @__field6;
            @__field6 = this.@__BuildControl__control20();
            @__ctrl.Add(@__field6);
            global::System.Web.UI.WebControls.TemplateField @__field7;
            @__field7 = this.@__BuildControl__control23();
            @__ctrl.Add(@__field7);
            global::System.Web.UI.WebControls.TemplateField @__field8;
            @__field8 = this.@__BuildControl__control27();
            @__ctrl.Add(@__field8);
            global::System.Web.UI.WebControls.TemplateField @__field9;
            @__field9 = this.@__BuildControl__control30();
            @__ctrl.Add(@__field9);
            global::System.Web.UI.WebControls.TemplateField @__field10;
            @__field10 = this.@__BuildControl__control33();
            @__ctrl.Add(@__field10);
            global::System.Web.UI.WebControls.TemplateField @__field11;
            @__field11 = this.@__BuildControl__control36();
            @__ctrl.Add(@__field11);
            global::System.Web.UI.WebControls.TemplateField @__field12;
            @__field12 = this.@__BuildControl__control39();
            @__ctrl.Add(@__field12);
            global::System.Web.UI.WebControls.TemplateField @__field13;
            @__field13 = this.@__BuildControl__control42();
            @__ctrl.Add(@__field13);
            global::System.Web.UI.WebControls.TemplateField @__field14;
            @__field14 = this.@__BuildControl__control45();
            @__ctrl.Add(@__field14);
            global::System.Web.UI.WebControls.TemplateField @__field15;
            @__field15 = this.@__BuildControl__control48();
            @__ctrl.Add(@__field15);
            global::System.Web.UI.WebControls.TemplateField @__field16;
            @__field16 = this.@__BuildControl__control51();
            @__ctrl.Add(@__field16);
            global::System.Web.UI.WebControls.TemplateField @__field17;
            @__field17 = this.@__BuildControl__control54();
            @__ctrl.Add(@__field17);
            global::System.Web.UI.WebControls.TemplateField @__field18;
            @__field18 = this.@__BuildControl__control58();
            @__ctrl.Add(@__field18);
            global::System.Web.UI.WebControls.TemplateField @__field19;
            @__field19 = this.@__BuildControl__control61();
            @__ctrl.Add(@__field19);
            global::System.Web.UI.WebControls.TemplateField @__field20;
            @__field20 = this.@__BuildControl__control64();
            @__ctrl.Add(@__field20);
            global::System.Web.UI.WebControls.TemplateField @__field21;
            @__field21 = this.@__BuildControl__control67();
            @__ctrl.Add(@__field21);
            global::System.Web.UI.WebControls.TemplateField @__field22;
            @__field22 = this.@__BuildControl__control70();
            @__ctrl.Add(@__field22);
            global::System.Web.UI.WebControls.TemplateField @__field23;
            @__field23 = this.@__BuildControl__control73();
            @__ctrl.Add(@__field23);
            global::System.Web.UI.WebControls.TemplateField @__field24;
            // Index 23, the Select column, is added last, so it is always the rightmost column.
            @__field24 = this.@__BuildControl__control76();
            @__ctrl.Add(@__field24);
        }
        
        /// <summary>
        /// Builds GridView1 from the MyGridView.GridView type, sets its columns and data binding,
        /// and connects the four row and sort events to the base class handlers.
        /// </summary>
        private global::MyGridView.GridView @__BuildControlGridView1() {
            global::MyGridView.GridView @__ctrl;
            @__ctrl = new global::MyGridView.GridView();
            // The field is assigned before the columns are built, so anything that reads GridView1
            // during construction already sees this instance.
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The skin is applied before the explicit settings below, so those settings win over
            // the style-sheet theme.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView1";
            @__ctrl.AutoGenerateColumns = false;
            // USER_ID is stored per row in DataKeys and kept in view state. This lets a delete or
            // page code find the row's user ID on postback without calling GetUsers again.
            @__ctrl.DataKeyNames = new string[] {
                    "USER_ID"};
            // The footer row is needed to host LabelTotal in the Select column's footer template.
            @__ctrl.ShowFooter = true;
            // The data source is linked by ID, so the grid binds itself by calling GetUsers when
            // it needs data. ObjectDataSource1 is added to the same container, as
            // __BuildControlContent1 shows.
            @__ctrl.DataSourceID = "ObjectDataSource1";
            // With paging on and no PageSize set, the grid uses the GridView default of 10 rows
            // per page. For example, 25 users give 3 pages.
            @__ctrl.AllowPaging = true;
            // Sorting is on, so headers with a SortExpression render as links that raise the
            // Sorting event.
            @__ctrl.AllowSorting = true;
            // The columns must be in place before the grid binds, because every row is created
            // from them.
            this.@__BuildControl__control4(@__ctrl.Columns);
            // RowDataBound fires only for rows bound from data in this request. DataBound fires
            // once after all rows are bound.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            @__ctrl.DataBound += new System.EventHandler(this.GridView1_DataBound);
            @__ctrl.Sorting += new System.Web.UI.WebControls.GridViewSortEventHandler(this.GridView1_Sorting);
            // RowCreated fires for every row on every request, including the header and footer,
            // even when rows are rebuilt from view state without binding.
            @__ctrl.RowCreated += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowCreated);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds SelectedUsername. It is never rendered because Visible is false, so it cannot
        /// receive a value from the browser and keeps only what server code puts in it.
        /// </summary>
        private global::System.Web.UI.WebControls.TextBox @__BuildControlSelectedUsername() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.SelectedUsername = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "SelectedUsername";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds SelectedUserID. Unlike SelectedUsername it stays visible and renders, so its
        /// value travels with each postback.
        /// </summary>
        private global::System.Web.UI.WebControls.TextBox @__BuildControlSelectedUserID() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.SelectedUserID = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "SelectedUserID";
            @__ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.@None;
            @__ctrl.EnableTheming = false;
            // Zero height and width together with no border make the box take no visible space
            // while it is still rendered as an input element.
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Button_Close, a hidden link button whose text is the fixed word "Close" rather
        /// than a resource string.
        /// </summary>
        private global::System.Web.UI.WebControls.LinkButton @__BuildControlButton_Close() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.Button_Close = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Close";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The link text is added as a child literal, which is how a LinkButton's inner content
            // appears in the markup.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Close"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Button_Insert, labelled from the resource key "Insert". Clicks go to
        /// Button_Insert_Click in the base class.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Insert() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Insert = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Insert";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            // A plain Button posts the page back and raises Click on the server. It does not use
            // PostBackUrl the way the edit button does.
            @__ctrl.Click += new System.EventHandler(this.Button_Insert_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Button_Delete for deleting the selected users. Clicks go to Button_Delete_Click,
        /// and no client-side confirmation is attached here, unlike the per-row delete button.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Delete";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds LabelUpdate, the bold dark-red title shown in the panel header that expands the
        /// bulk-edit panel.
        /// </summary>
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelUpdate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelUpdate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(129)), ((int)(0)), ((int)(0)));
            @__ctrl.ID = "LabelUpdate";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the expand/collapse image in the panel header. CollapsiblePanelExtender1 swaps
        /// its image when the panel opens or closes.
        /// </summary>
        private global::System.Web.UI.WebControls.ImageButton @__BuildControlImageExpandCollapse() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageExpandCollapse = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageExpandCollapse";
            // The starting image matches the extender's CollapsedImage, because the panel starts
            // collapsed. The "~/" path is resolved from the application root, not from the page
            // folder.
            @__ctrl.ImageUrl = "~/images/expand.gif";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds PanelUpdate0, the header strip holding the title and the arrow image. The
        /// extender uses it as the element that is clicked to expand or collapse PanelUpdate.
        /// </summary>
        private global::System.Web.UI.WebControls.Panel @__BuildControlPanelUpdate0() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.PanelUpdate0 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "PanelUpdate0";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace literals separate the label and the image in the rendered HTML.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" \r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl107;
            @__ctrl107 = this.@__BuildControlLabelUpdate();
            @__parser.AddParsedSubObject(@__ctrl107);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.ImageButton @__ctrl108;
            @__ctrl108 = this.@__BuildControlImageExpandCollapse();
            @__parser.AddParsedSubObject(@__ctrl108);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Button_Activate inside the bulk-edit panel. Clicks go to Button_Activate_Click.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Activate() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Activate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Activate";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Activate"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Activate_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Button_Deactivate next to the activate button. Clicks go to
        /// Button_Deactivate_Click.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Deactivate() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Deactivate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Deactivate";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Deactivate"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Deactivate_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Role check box that goes with RoleList. Each attribute in the panel has such
        /// a check box next to its list.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_Role() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_Role = @__ctrl;
            // SkinID must be set before ApplyStyleSheetSkin, so that the named skin LabelCheckBox
            // is the one applied. All four attribute check boxes use this order.
            @__ctrl.SkinID = "LabelCheckBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_Role";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Role"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds RoleList empty. It has no items here, so any choices must be added at run time
        /// before the user can pick one.
        /// </summary>
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlRoleList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.RoleList = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "RoleList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the org unit check box that goes with OrgUnitList.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_OrgUnit() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_OrgUnit = @__ctrl;
            @__ctrl.SkinID = "LabelCheckBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_OrgUnit";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnit"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds OrgUnitList, which is also empty at this point.
        /// </summary>
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlOrgUnitList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.OrgUnitList = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "OrgUnitList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the type check box that goes with TypeList.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_Type() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_Type = @__ctrl;
            @__ctrl.SkinID = "LabelCheckBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_Type";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds TypeList, empty like the other attribute lists.
        /// </summary>
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlTypeList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.TypeList = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TypeList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the language check box. It is the only attribute whose list has fixed items.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_Language() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_Language = @__ctrl;
            @__ctrl.SkinID = "LabelCheckBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_Language";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// First language option. The value is the culture name "en-US", and the text comes from
        /// the resource key Language_EN.
        /// </summary>
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control84() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "en-US";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language_EN"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control85() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "cs-CZ";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language_CZ"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control86() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "pl-PL";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language_PL"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control87() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "ru-RU";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language_RU"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control88() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "hu-HU";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language_HU"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the five language options in a fixed order: en-US, cs-CZ, pl-PL, ru-RU, hu-HU. With
        /// nothing else selected, a DropDownList selects index 0, so en-US is the default.
        /// </summary>
        private void @__BuildControl__control83(global::System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            global::System.Web.UI.WebControls.ListItem @__item1;
            @__item1 = this.@__BuildControl__control84();
            @__ctrl.Add(@__item1);
            global::System.Web.UI.WebControls.ListItem @__item2;
            @__item2 = this.@__BuildControl__control85();
            @__ctrl.Add(@__item2);
            global::System.Web.UI.WebControls.ListItem @__item3;
            @__item3 = this.@__BuildControl__control86();
            @__ctrl.Add(@__item3);
            global::System.Web.UI.WebControls.ListItem @__item4;
            @__item4 = this.@__BuildControl__control87();
            @__ctrl.Add(@__item4);
            global::System.Web.UI.WebControls.ListItem @__item5;
            @__item5 = this.@__BuildControl__control88();
            @__ctrl.Add(@__item5);
        }
        
        /// <summary>
        /// Builds the Language list. Each item's Value is a culture name, while the Text is a
        /// localized label.
        /// </summary>
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlLanguage() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.Language = @__ctrl;
            // The ShortDropDownList skin is named before ApplyStyleSheetSkin so it is the skin
            // that gets applied.
            @__ctrl.SkinID = "ShortDropDownList";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Language";
            this.@__BuildControl__control83(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the OK button that applies the bulk-edit settings. Clicks go to
        /// Button_SetAttributes_Click.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_SetAttributes() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_SetAttributes = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_SetAttributes";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OK"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_SetAttributes_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds PanelUpdate, the bulk-edit box. It holds the activate and deactivate buttons,
        /// four attribute rows (each a check box with a list) and the OK button.
        /// CollapsiblePanelExtender1 shows and hides it.
        /// </summary>
        private global::System.Web.UI.WebControls.Panel @__BuildControlPanelUpdate() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.PanelUpdate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "PanelUpdate";
            // The panel has a 1-pixel solid border colored RGB 170,170,170 and a background of RGB
            // 240,240,240.
            @__ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            @__ctrl.BorderColor = System.Drawing.Color.FromArgb(((int)(170)), ((int)(170)), ((int)(170)));
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(240)), ((int)(240)), ((int)(240)));
            System.Web.UI.WebControls.Unit @__unit1 = new System.Web.UI.WebControls.Unit();
            // A height of 0 pixels matches the extender's collapsed start state, so the panel
            // takes no space before it is first expanded.
            @__unit1 = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Height = ((System.Web.UI.WebControls.Unit)(@__unit1));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Literals such as "&nbsp;" and "<br />" between the controls lay out the panel rows.
            // Removing them merges the rows on one line.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.Button @__ctrl167;
            @__ctrl167 = this.@__BuildControlButton_Activate();
            @__parser.AddParsedSubObject(@__ctrl167);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;\r\n    "));
            global::System.Web.UI.WebControls.Button @__ctrl168;
            @__ctrl168 = this.@__BuildControlButton_Deactivate();
            @__parser.AddParsedSubObject(@__ctrl168);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl169;
            @__ctrl169 = this.@__BuildControlCheckBox_Role();
            @__parser.AddParsedSubObject(@__ctrl169);
            global::System.Web.UI.WebControls.DropDownList @__ctrl170;
            @__ctrl170 = this.@__BuildControlRoleList();
            @__parser.AddParsedSubObject(@__ctrl170);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl171;
            @__ctrl171 = this.@__BuildControlCheckBox_OrgUnit();
            @__parser.AddParsedSubObject(@__ctrl171);
            global::System.Web.UI.WebControls.DropDownList @__ctrl172;
            @__ctrl172 = this.@__BuildControlOrgUnitList();
            @__parser.AddParsedSubObject(@__ctrl172);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl173;
            @__ctrl173 = this.@__BuildControlCheckBox_Type();
            @__parser.AddParsedSubObject(@__ctrl173);
            global::System.Web.UI.WebControls.DropDownList @__ctrl174;
            @__ctrl174 = this.@__BuildControlTypeList();
            @__parser.AddParsedSubObject(@__ctrl174);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl175;
            @__ctrl175 = this.@__BuildControlCheckBox_Language();
            @__parser.AddParsedSubObject(@__ctrl175);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl176;
            @__ctrl176 = this.@__BuildControlLanguage();
            @__parser.AddParsedSubObject(@__ctrl176);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Button @__ctrl177;
            @__ctrl177 = this.@__BuildControlButton_SetAttributes();
            @__parser.AddParsedSubObject(@__ctrl177);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the AJAX extender that turns PanelUpdate into a collapsible section controlled by
        /// PanelUpdate0.
        /// </summary>
        private global::AjaxControlToolkit.CollapsiblePanelExtender @__BuildControlCollapsiblePanelExtender1() {
            global::AjaxControlToolkit.CollapsiblePanelExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CollapsiblePanelExtender();
            this.CollapsiblePanelExtender1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CollapsiblePanelExtender1";
            // The control IDs are server IDs, looked up in the same naming container, so
            // PanelUpdate, PanelUpdate0 and ImageExpandCollapse must stay siblings of the
            // extender.
            @__ctrl.TargetControlID = "PanelUpdate";
            // Using the same control to expand and to collapse makes each click on the header
            // toggle the panel.
            @__ctrl.ExpandControlID = "PanelUpdate0";
            @__ctrl.CollapseControlID = "PanelUpdate0";
            // The panel starts collapsed, which matches its zero height and the expand image shown
            // at first.
            @__ctrl.Collapsed = true;
            // The extender swaps the image between ExpandedImage and CollapsedImage as the panel
            // changes state.
            @__ctrl.ImageControlID = "ImageExpandCollapse";
            @__ctrl.ExpandedImage = "~/images/collapse.gif";
            @__ctrl.CollapsedImage = "~/images/expand.gif";
            // Toggling is handled in the browser, and clicks on the header do not post back.
            @__ctrl.SuppressPostBack = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build method for the ContentPlaceHolder1 template. It adds every visible control of the
        /// page in rendering order, from the header user control through to the collapsible-panel
        /// extender.
        /// </summary>
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listheader_ascx @__ctrl178;
            @__ctrl178 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl178);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            global::ASP.listcolumns_ascx @__ctrl179;
            @__ctrl179 = this.@__BuildControlListColumns1();
            @__parser.AddParsedSubObject(@__ctrl179);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listfilter_ascx @__ctrl180;
            @__ctrl180 = this.@__BuildControlListFilter();
            @__parser.AddParsedSubObject(@__ctrl180);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl181;
            @__ctrl181 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl181);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            // The data source sits in the same container as the grid, so GridView1's DataSourceID
            // can find it by ID.
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl182;
            @__ctrl182 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl182);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            // The grid is placed after the message label and the data source, so it renders below
            // the filter and the message.
            global::MyGridView.GridView @__ctrl183;
            @__ctrl183 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl183);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.TextBox @__ctrl184;
            @__ctrl184 = this.@__BuildControlSelectedUsername();
            @__parser.AddParsedSubObject(@__ctrl184);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.TextBox @__ctrl185;
            @__ctrl185 = this.@__BuildControlSelectedUserID();
            @__parser.AddParsedSubObject(@__ctrl185);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.LinkButton @__ctrl186;
            @__ctrl186 = this.@__BuildControlButton_Close();
            @__parser.AddParsedSubObject(@__ctrl186);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Button @__ctrl187;
            @__ctrl187 = this.@__BuildControlButton_Insert();
            @__parser.AddParsedSubObject(@__ctrl187);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__ctrl188;
            @__ctrl188 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl188);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Panel @__ctrl189;
            @__ctrl189 = this.@__BuildControlPanelUpdate0();
            @__parser.AddParsedSubObject(@__ctrl189);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <div style=\"margin: 2pt 0pt;\">\r\n  "));
            global::System.Web.UI.WebControls.Panel @__ctrl190;
            @__ctrl190 = this.@__BuildControlPanelUpdate();
            @__parser.AddParsedSubObject(@__ctrl190);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  </div>\r\n  "));
            global::AjaxControlToolkit.CollapsiblePanelExtender @__ctrl191;
            @__ctrl191 = this.@__BuildControlCollapsiblePanelExtender1();
            @__parser.AddParsedSubObject(@__ctrl191);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Sets page-level options and registers the content template for the master page. The
        /// content controls are built only when the master page's placeholder instantiates the
        /// template.
        /// </summary>
        private void @__BuildControlTree(global::ASP.userlist_aspx @__ctrl) {
            // The master page must be set during this early initialization, because ASP.NET only
            // accepts changes to MasterPageFile before or during PreInit.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            // With event validation off, posted values and postback events are not checked against
            // the values the page rendered.
            @__ctrl.EnableEventValidation = false;
            // Setting the Basic theme here applies its skins after the page's own property values.
            // That is why several controls above turn theming off.
            @__ctrl.Theme = "Basic";
            // The value Never means this page's view state is not encrypted, whatever individual
            // controls request.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // InitializeCulture runs before the content template is built. Any culture it sets is
            // therefore in effect when resource texts are read and values are formatted.
            this.InitializeCulture();
            // The template is tied to ContentPlaceHolder1. The master page must have a placeholder
            // with that ID, or no user list content appears.
            this.AddContentTemplate("ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Only a newline literal sits directly under the page. With a master page, all real
            // content has to go through the content template.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// ASP.NET calls this early in the page lifecycle to build the control tree. The base call
        /// runs first so the page's own setup is done before this code adds controls.
        /// </summary>
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            // Attaches the shared dependency list that the first constructor call built, so edits
            // to any of the ten files are treated as changes to this page.
            this.AddWrappedFileDependencies(global::ASP.userlist_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed number for this page type. ASP.NET uses the page type hash when it
        /// checks view state, so changing the number makes previously issued view state fail
        /// validation.
        /// </summary>
        public override int GetTypeHashCode() {
            return 993954041;
        }
        
        /// <summary>
        /// Entry point for each request. The base implementation runs the whole page lifecycle,
        /// including FrameworkInitialize, binding, events and rendering.
        /// </summary>
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
#pragma warning restore 1591
