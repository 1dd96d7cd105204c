/*
 * Builds the server-side control tree for the role list page at ~/RoleList.aspx, which shows roles
 * in a paged, sortable grid inside the Navigation.master layout. FrameworkInitialize sets the page
 * options and registers one content template for ContentPlaceHolder1. When that template runs, it
 * adds a list header, an ObjectDataSource that calls GetRoleList and DeleteRole on the type named
 * GLOBAL, the grid, and two buttons. Each grid column comes from a TemplateField whose item
 * template creates its controls once per row. Data-binding handlers then fill those controls from
 * the row's ROLE_ID, ROLE_NAME, ROLE_DESCRIPTION and USERSCOUNT values. Row binding, sorting and
 * the two button clicks are handled by methods on the RoleList base class.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using AjaxControlToolkit;
    using FredCK.FCKeditorV2;
    
    
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class rolelist_aspx : RoleList, System.Web.IHttpHandler {
        
        /// <summary>
        /// Static, so it is shared by every instance of the page; it becomes true after the first
        /// constructor has resolved the file dependencies.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Resolved dependency list built once in the constructor and handed to
        /// AddWrappedFileDependencies on every request.
        /// </summary>
        private static object @__fileDependencies;
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public rolelist_aspx() {
            this.AppRelativeVirtualPath = "~/RoleList.aspx";
            // The flag is read and set without a lock, so two first requests that arrive together
            // can both run this block; each would store an equivalent list.
            if ((global::ASP.rolelist_aspx.@__initialized == false)) {
                string[] dependencies;
                dependencies = new string[6];
                dependencies[0] = "~/RoleList.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/RoleList.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                // The markup, master page, user control and their code files are listed, so a
                // change to any of these six paths is tied to this page.
                global::ASP.rolelist_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.rolelist_aspx.@__initialized = true;
            }
            // Server.ScriptTimeout is measured in seconds and is set again on every construction,
            // so it applies to each request for this page.
            this.Server.ScriptTimeout = 30000000;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::ASP.listheader_ascx __BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.@ListHeader1 = @__ctrl;
            // Ties the user control to this page before its ID is set and before it is added to
            // the content container.
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Parameter __BuildControl__control3() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "ROLE_ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control2(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            System.Web.UI.WebControls.Parameter __ctrl1;
            __ctrl1 = this.@__BuildControl__control3();
            @__ctrl.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.ObjectDataSource __BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.@ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "GetRoleList";
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteRole";
            // Delete parameters must be in place before the grid issues a Delete command, or
            // DeleteRole would get no ROLE_ID argument.
            this.@__BuildControl__control2(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.ImageButton __BuildControl__control7() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ID_DELETE";
            @__ctrl.ImageUrl = "images/delete.gif";
            @__ctrl.CommandName = "Delete";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            // The client click script comes from the JS_AreYouSureDelete resource; if that script
            // cancels the click, no postback happens and nothing is deleted.
            @__ctrl.OnClientClick = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control6(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.ImageButton __ctrl1;
            __ctrl1 = this.@__BuildControl__control7();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control5() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            // The bindable template builder gets no extract method (null), so this column sends no
            // two-way bound values back to the data source.
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control6), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.ImageButton __BuildControl__control10() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Edit";
            @__ctrl.ImageUrl = "images/edit.gif";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            // PostBackUrl depends on the row's data, so it can only be set while the row binds,
            // not when the control is created.
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control10);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the edit button's row binds. It reads ROLE_ID from the row's data item and
        /// builds the target URL.
        /// </summary>
        public void __DataBinding__control10(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.ImageButton)(sender));
            System.Web.UI.IDataItemContainer Container;
            // BindingContainer is the GridViewRow, which implements IDataItemContainer and exposes
            // the current row's data item.
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // String concatenation of the ROLE_ID value; for example, ROLE_ID 7 gives
            // RolePage.aspx?ID=7. A missing ROLE_ID column makes DataBinder.Eval throw while the
            // row binds.
            @__ctrl.PostBackUrl = System.Convert.ToString(System.Convert.ToString(("RolePage.aspx?ID=" + System.Web.UI.DataBinder.Eval(Container.DataItem, "ROLE_ID"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control9(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.ImageButton __ctrl1;
            __ctrl1 = this.@__BuildControl__control10();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control8() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl __BuildControl__control13() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control13);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the name cell from the row's ROLE_NAME value, converted with the current culture.
        /// </summary>
        public void __DataBind__control13(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // A null ROLE_NAME gives an empty string, because Convert.ToString returns
            // String.Empty for null.
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "ROLE_NAME"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control12(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control13();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control11() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);
            @__ctrl.SortExpression = "ROLE_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl __BuildControl__control16() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control16);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the description cell from the row's ROLE_DESCRIPTION value, in the same way as the
        /// name cell.
        /// </summary>
        public void __DataBind__control16(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "ROLE_DESCRIPTION"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control15(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control16();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control14() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control15), null);
            @__ctrl.SortExpression = "ROLE_DESCRIPTION";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Description"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl __BuildControl__control19() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control19);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USERSCOUNT value as text, formatted with the current culture; for
        /// example, a count of 1234 is shown with no group separator, because Convert.ToString on
        /// an integer uses the general format.
        /// </summary>
        public void __DataBind__control19(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "USERSCOUNT"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control18(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control19();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control17() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control18), null);
            @__ctrl.SortExpression = "USERSCOUNT";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Users"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControl__control22() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control21(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox __ctrl1;
            __ctrl1 = this.@__BuildControl__control22();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControl__control24() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelectAll";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control23(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox __ctrl1;
            __ctrl1 = this.@__BuildControl__control24();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControl__control26() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            // RGB components 129, 0, 0 give a dark red text colour.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(129)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            // Theming is switched off after the stylesheet skin is applied, so the page's Basic
            // theme does not overwrite the bold dark-red style set here.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control25(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.@__BuildControl__control26();
            @__ctrl.Controls.Add(__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField __BuildControl__control20() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control21), null);
            // Header and footer use plain template builders, since only item rows carry a data
            // item to bind.
            @__ctrl.HeaderTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control23));
            @__ctrl.FooterTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control25));
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control4(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            System.Web.UI.WebControls.TemplateField __ctrl1;
            __ctrl1 = this.@__BuildControl__control5();
            @__ctrl.Add(__ctrl1);
            System.Web.UI.WebControls.TemplateField __ctrl2;
            __ctrl2 = this.@__BuildControl__control8();
            @__ctrl.Add(__ctrl2);
            System.Web.UI.WebControls.TemplateField __ctrl3;
            __ctrl3 = this.@__BuildControl__control11();
            @__ctrl.Add(__ctrl3);
            System.Web.UI.WebControls.TemplateField __ctrl4;
            __ctrl4 = this.@__BuildControl__control14();
            @__ctrl.Add(__ctrl4);
            System.Web.UI.WebControls.TemplateField __ctrl5;
            __ctrl5 = this.@__BuildControl__control17();
            @__ctrl.Add(__ctrl5);
            System.Web.UI.WebControls.TemplateField __ctrl6;
            __ctrl6 = this.@__BuildControl__control20();
            @__ctrl.Add(__ctrl6);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.GridView __BuildControlGridView1() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.@GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView1";
            @__ctrl.AutoGenerateColumns = false;
            // ROLE_ID is the row key. A Delete command on a row sends that key to DeleteRole as
            // the ROLE_ID parameter.
            @__ctrl.DataKeyNames = new string[] {
                    "ROLE_ID"};
            @__ctrl.ShowFooter = true;
            // Binding by ID means the grid selects through GetRoleList itself; ObjectDataSource1
            // must be in the same naming container, which it is, because both are added to the
            // same content template.
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.AllowPaging = true;
            // With AllowSorting on, a header click raises Sorting with the column's SortExpression
            // before the data source handles the sort.
            @__ctrl.AllowSorting = true;
            this.@__BuildControl__control4(@__ctrl.Columns);
            // Row binding and sorting are passed to handlers on the RoleList base class.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            @__ctrl.Sorting += new System.Web.UI.WebControls.GridViewSortEventHandler(this.GridView1_Sorting);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button __BuildControlButton_Insert() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.@Button_Insert = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Insert";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Insert_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button __BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.@Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Delete";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Literal text is added as its own controls, so the rendered HTML keeps the markup's
            // whitespace and br tags in the same order.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listheader_ascx __ctrl1;
            __ctrl1 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.ObjectDataSource __ctrl2;
            __ctrl2 = this.@__BuildControlObjectDataSource1();
            // The data source is added before the grid, so it is already in the control tree when
            // the grid looks it up by DataSourceID.
            @__parser.AddParsedSubObject(__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.GridView __ctrl3;
            __ctrl3 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Button __ctrl4;
            __ctrl4 = this.@__BuildControlButton_Insert();
            @__parser.AddParsedSubObject(__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button __ctrl5;
            __ctrl5 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlTree(ASP.rolelist_aspx @__ctrl) {
            // The master page must be set before the page's PreInit stage ends; this runs in
            // FrameworkInitialize, which is earlier.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Culture is set up before the content template is registered, so the resource lookups
            // made while building controls use the request's culture.
            this.InitializeCulture();
            // The key ContentPlaceHolder1 must match a placeholder ID in Navigation.master, or the
            // content has nowhere to go.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            // Uses the static list that the constructor filled on the first construction, so the
            // constructor must run before this method.
            this.AddWrappedFileDependencies(global::ASP.rolelist_aspx.@__fileDependencies);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return -827545678;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
