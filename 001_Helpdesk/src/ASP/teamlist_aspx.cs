/*
 * Builds and wires the control tree for the team list page. FrameworkInitialize points the page at
 * a string resource and calls __BuildControlTree, which sets the master page, theme and culture
 * and registers __BuildControlContent1 as the content for ContentPlaceHolder1. When the master
 * page fills that placeholder, the content method adds these in render order: the header and
 * filter user controls, a hidden red label, an ObjectDataSource over GLOBAL.GetTeams and
 * GLOBAL.DeleteTeam, a GridView of teams, and the insert and delete buttons. Each of the grid's
 * eight template columns is assembled by a chain of small builder methods, and per-row DataBinding
 * handlers read TEAM_ID, TEAM_NAME and other fields from each row's data item. The first instance
 * loads the string resource and file dependency list into static fields, and all later instances
 * reuse them.
 */
namespace ASP {
    using System;
    using System.Data.Sql;
    using System.Data.SqlClient;
    using System.Data.SqlTypes;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.Web;
    using System.Web.Caching;
    using System.Web.DynamicData;
    using System.Web.Hosting;
    using System.Web.UI;
    using System.Web.UI.DataVisualization.Charting;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Xml.XPath;
    
    
    /// <summary>
    /// Page type served for ~/TeamList.aspx. It derives from TeamList, whose fields (ListHeader1,
    /// GridView1, Button_Insert and others) this class assigns and whose handlers
    /// (GridView1_RowDataBound, Button_Delete_Click and others) it attaches. Because it implements
    /// IHttpHandler, ASP.NET can hand requests to it directly.
    /// </summary>
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class teamlist_aspx : TeamList, System.Web.IHttpHandler {
        
        /// <summary>
        /// Becomes true once a constructor has filled the two static fields below. Until then,
        /// every new instance repeats that setup, which just rebuilds and reassigns the same
        /// values.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the string resource returned by ReadStringResource. FrameworkInitialize passes it
        /// to SetStringResourcePointer on every instance.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped list of the files this page depends on. FrameworkInitialize adds it to every
        /// instance so the framework can track those files.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// Sets per-instance state on every construction, but reads the string resource and builds
        /// the dependency list only while __initialized is still false.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public teamlist_aspx() {
            string[] dependencies;
            // Assigned on every instance because it is instance state, unlike the cached statics
            // that follow.
            this.AppRelativeVirtualPath = "~/TeamList.aspx";
            if ((global::ASP.teamlist_aspx.@__initialized == false)) {
                global::ASP.teamlist_aspx.@__stringResource = this.ReadStringResource();
                // Lists the page, its master page and its two user controls, each followed by its
                // code file. The array length must match the eight assignments below, or an index
                // goes out of range.
                dependencies = new string[8];
                dependencies[0] = "~/TeamList.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/TeamList.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                dependencies[6] = "~/ListFilter.ascx";
                dependencies[7] = "~/ListFilter.ascx.cs";
                // The wrapped form is what AddWrappedFileDependencies expects later in
                // FrameworkInitialize.
                global::ASP.teamlist_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.teamlist_aspx.@__initialized = true;
            }
            // Set on each instance, outside the one-time block, so every request handled by a new
            // page object gets this timeout.
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// Creates the header user control and stores it in the inherited ListHeader1 field so
        /// TeamList code can reach it. InitializeAsUserControl ties the control to this page before
        /// its ID is assigned.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern as the header: the filter user control goes into the inherited ListFilter
        /// field and is attached to this page before its ID is set.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listfilter_ascx @__BuildControlListFilter() {
            global::ASP.listfilter_ascx @__ctrl;
            @__ctrl = new global::ASP.listfilter_ascx();
            this.ListFilter = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListFilter";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a red label that starts hidden. Theming is switched off after the skin is
        /// applied, so the Basic theme cannot override its settings. The label shows nothing until
        /// some code sets Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// The single delete parameter, named TEAM_ID to match the grid's DataKeyNames. On a row
        /// delete, the ObjectDataSource takes the row's key value, converts it to Int32 and passes
        /// it to DeleteTeam.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Parameter @__BuildControl__control3() {
            System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "TEAM_ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the ObjectDataSource's DeleteParameters with the one TEAM_ID parameter built
        /// above.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            System.Web.UI.WebControls.Parameter @__parser1;
            @__parser1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__parser1);
        }
        
        /// <summary>
        /// The grid's data source. It calls GetTeams on the type named by TypeName to read rows and
        /// DeleteTeam to delete them. These calls are resolved by name at run time, so renaming
        /// either method or the type breaks the page only when it runs, not when it compiles.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "GetTeams";
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteTeam";
            // Without this parameter, DeleteTeam would receive no TEAM_ID value.
            this.@__BuildControl__control2(@__ctrl.DeleteParameters);
            return @__ctrl;
        }

        /// <summary>
        /// Per-row delete button. CommandName "Delete" makes the GridView raise its delete command
        /// for that row, which goes through ObjectDataSource1's DeleteMethod. The client
        /// confirmation script comes from the JS_AreYouSureDelete resource; if that resource is
        /// missing, Convert.ToString yields an empty string and no confirmation runs.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton @__BuildControl__control7() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ID_DELETE";
            @__ctrl.ImageUrl = "images/delete.gif";
            @__ctrl.CommandName = "Delete";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.OnClientClick = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body of the first column, run once per row: whitespace, the delete button, then
        /// more whitespace, added in that order.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            System.Web.UI.WebControls.ImageButton __ctrl1;
            __ctrl1 = this.@__BuildControl__control7();
            @__parser.AddParsedSubObject(__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));
        }
        
        /// <summary>
        /// First grid column: holds the delete button and has no header.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control5() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            // The null second argument means this template extracts no values back from its
            // controls. The column is display-only, and the delete key comes from DataKeyNames
            // instead.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control6), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Per-row edit button with no CommandName. Clicking it does a cross-page postback to the
        /// URL that the DataBinding handler below sets for each row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton @__BuildControl__control10() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Edit";
            @__ctrl.ImageUrl = "images/edit.gif";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control10);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs as each row binds. BindingContainer is the row, and its DataItem is that row's team
        /// record. Example: a row whose TEAM_ID is 42 gets PostBackUrl "TeamPage.aspx?ID=42". The
        /// handler runs only when the grid binds, so the URL is not recomputed on postbacks that do
        /// not rebind.
        /// </summary>
        public void @__DataBinding__control10(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.ImageButton)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.PostBackUrl = System.Convert.ToString(System.Convert.ToString(("TeamPage.aspx?ID=" + System.Web.UI.DataBinder.Eval(Container.DataItem, "TEAM_ID"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Template body of the edit column: only the image button, with no surrounding whitespace
        /// literals.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.ImageButton __ctrl1;
            __ctrl1 = this.@__BuildControl__control10();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Second grid column: the edit button, with no header.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control8() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// A literal with one static slot and one data-bound slot. Only data-bound slot 0 is
        /// filled, by the handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control13() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control13);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's TEAM_NAME HTML-encoded, so markup inside a name appears as text. A null
        /// or DBNull value becomes an empty string through Convert.ToString.
        /// </summary>
        public void @__DataBind__control13(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "TEAM_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body of the name column: only the bound literal built above.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control13();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Name column. Clicking its header sorts by TEAM_NAME through the grid's Sorting event,
        /// and the header text comes from the Name resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control11() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);
            @__ctrl.SortExpression = "TEAM_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Bound literal for the description column, filled at slot 0 by the handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control16() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control16);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's TEAM_DESCRIPTION HTML-encoded; null or DBNull values render as an empty
        /// string.
        /// </summary>
        public void @__DataBind__control16(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "TEAM_DESCRIPTION"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body of the description column: only the bound literal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control16();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Description column, sortable by TEAM_DESCRIPTION, with its header text taken from the
        /// Description resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control14() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control15), null);
            @__ctrl.SortExpression = "TEAM_DESCRIPTION";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Description"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Bound literal for the leader column, filled by the handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control19() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control19);
            return @__ctrl;
        }
        
        /// <summary>
        /// Calls GLOBAL.GetTeamLeaders once for every bound row, passing TEAM_ID and LEADERSCOUNT
        /// converted with Convert.ToInt32. A null field converts to 0, while a DBNull field makes
        /// the conversion throw. Unlike the name and description columns, the returned text is
        /// written into the page without HTML encoding.
        /// </summary>
        public void @__DataBind__control19(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(global::GLOBAL.GetTeamLeaders(System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "TEAM_ID")), System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "LEADERSCOUNT"))), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Template body of the leader column: only the bound literal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control18(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control19();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Leader column. It has no SortExpression, so its header is not a sort link.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control17() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control18), null);
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Leader"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Bound literal for the users column, filled by the handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control22() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control22);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USERS value converted to a string, without HTML encoding; null or
        /// DBNull renders as empty.
        /// </summary>
        public void @__DataBind__control22(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "USERS"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Template body of the users column: only the bound literal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control21(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control22();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Users column, sortable by USERS, with its header text from the Users resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control20() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control21), null);
            @__ctrl.SortExpression = "USERS";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Users"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Bound literal for the org unit column, filled by the handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control25() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control25);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's ORGUNIT_NAME HTML-encoded; null or DBNull renders as empty.
        /// </summary>
        public void @__DataBind__control25(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "ORGUNIT_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body of the org unit column: only the bound literal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control24(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl __ctrl1;
            __ctrl1 = this.@__BuildControl__control25();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Org unit column, sortable by ORGUNIT_NAME, with its header text from the OrgUnit
        /// resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control23() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control24), null);
            @__ctrl.SortExpression = "ORGUNIT_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnit"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Per-row selection checkbox with ID chkSelect, repeated in every row's naming container.
        /// AutoPostBack is not set, so checking it sends nothing to the server until some other
        /// control posts back.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControl__control28() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template body of the select column: one checkbox per row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control27(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox __ctrl1;
            __ctrl1 = this.@__BuildControl__control28();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }

        /// <summary>
        /// Header checkbox labelled with the Select resource. No handler or AutoPostBack is
        /// attached here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControl__control30() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelectAll";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header template body of the select column: only the header checkbox.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control29(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox __ctrl1;
            __ctrl1 = this.@__BuildControl__control30();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Bold dark-red footer label. Its Text is not set here, so it shows nothing unless code
        /// assigns it. It renders only because the grid has ShowFooter set to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control32() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer template body of the select column: only the LabelTotal label.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control31(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.@__BuildControl__control32();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(__ctrl1);
        }
        
        /// <summary>
        /// Last grid column, with checkboxes in the rows, the select-all checkbox in the header and
        /// LabelTotal in the footer. The header and footer use plain CompiledTemplateBuilder
        /// because they bind no data. Since a HeaderTemplate is set, it is what appears in the
        /// header cell instead of HeaderText.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control26() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control27), null);
            @__ctrl.HeaderTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control29));
            @__ctrl.FooterTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control31));
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the eight columns in display order: delete, edit, name, description, leader, users,
        /// org unit, select. Cell indexes follow this order, so the select checkbox sits in cell 7
        /// and the name in cell 2; reordering these calls shifts every index.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control4(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            System.Web.UI.WebControls.TemplateField __parser1;
            __parser1 = this.@__BuildControl__control5();
            @__ctrl.Add(__parser1);
            System.Web.UI.WebControls.TemplateField __parser2;
            __parser2 = this.@__BuildControl__control8();
            @__ctrl.Add(__parser2);
            System.Web.UI.WebControls.TemplateField __parser3;
            __parser3 = this.@__BuildControl__control11();
            @__ctrl.Add(__parser3);
            System.Web.UI.WebControls.TemplateField __parser4;
            __parser4 = this.@__BuildControl__control14();
            @__ctrl.Add(__parser4);
            System.Web.UI.WebControls.TemplateField __parser5;
            __parser5 = this.@__BuildControl__control17();
            @__ctrl.Add(__parser5);
            System.Web.UI.WebControls.TemplateField __parser6;
            __parser6 = this.@__BuildControl__control20();
            @__ctrl.Add(__parser6);
            System.Web.UI.WebControls.TemplateField __parser7;
            __parser7 = this.@__BuildControl__control23();
            @__ctrl.Add(__parser7);
            System.Web.UI.WebControls.TemplateField __parser8;
            __parser8 = this.@__BuildControl__control26();
            @__ctrl.Add(__parser8);
        }
        
        /// <summary>
        /// The team grid. Because AutoGenerateColumns is false, only the eight template columns
        /// appear. TEAM_ID is the data key that the delete command passes to DeleteTeam.
        /// DataSourceID links the grid to ObjectDataSource1 by ID, so both must stay in the same
        /// naming container.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
            System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView1";
            @__ctrl.AutoGenerateColumns = false;
            System.Web.UI.WebControls.GridView __parser;
            __parser = @__ctrl;
            string[] dataKeyNames;
            dataKeyNames = new string[1];
            dataKeyNames[0] = "TEAM_ID";
            __parser.DataKeyNames = dataKeyNames;
            @__ctrl.ShowFooter = true;
            @__ctrl.DataSourceID = "ObjectDataSource1";
            // ObjectDataSource1 does not set EnablePaging, so GetTeams returns every row and the
            // grid pages through them in memory.
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            this.@__BuildControl__control4(@__ctrl.Columns);
            // RowDataBound fires after a row's DataBinding handlers above have run, so the base
            // class handler sees the edit URL and column texts already filled in.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            @__ctrl.Sorting += new System.Web.UI.WebControls.GridViewSortEventHandler(this.GridView1_Sorting);
            return @__ctrl;
        }
        
        /// <summary>
        /// Insert button with its text and tooltip from the Insert resource; clicks go to
        /// Button_Insert_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Insert() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Insert = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Insert";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Insert_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Button that deletes the checked rows. Its resource key includes a space ("Delete
        /// Selected"), and clicks go to Button_Delete_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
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
        /// Builds the content for ContentPlaceHolder1. The order of the AddParsedSubObject calls is
        /// the render order. The ObjectDataSource renders no markup, but it must be in this tree so
        /// the grid can find it by DataSourceID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            ASP.listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            ASP.listfilter_ascx @__ctrl2;
            @__ctrl2 = this.@__BuildControlListFilter();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.ObjectDataSource @__ctrl4;
            @__ctrl4 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.GridView @__ctrl5;
            @__ctrl5 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl6;
            @__ctrl6 = this.@__BuildControlButton_Insert();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl7;
            @__ctrl7 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n"));
        }
        
        /// <summary>
        /// Sets the page-level settings and registers the content template. This runs from
        /// FrameworkInitialize, early enough for MasterPageFile and Theme to be accepted, since
        /// both must be set before the page's PreInit stage ends.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.teamlist_aspx @__ctrl) {
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Applies the page culture before any content is instantiated, so the
            // GetGlobalResourceObject lookups in the builders above return text for that culture.
            this.InitializeCulture();
            // The content is built only when Navigation.master instantiates its placeholder, so
            // "ContentPlaceHolder1" must match that placeholder's ID in the master page.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Besides the master page content, the page's own direct child is just this whitespace
            // literal.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        /// <summary>
        /// Order matters here: the base setup runs first, then the string resource pointer is set
        /// before the tree is built, and the file dependencies are registered last.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.teamlist_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.teamlist_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed value that the page framework uses to identify this page type. Do not
        /// derive any meaning from the number.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 1865312877;
        }
        
        /// <summary>
        /// Forwards to the base Page implementation, which runs the full page lifecycle for the
        /// request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
