/*
 * Builds the TeamPage form as an ASP.NET page handler that inherits the TeamPage class and fills
 * that class's control fields. FrameworkInitialize calls __BuildControlTree, which picks the
 * master page and theme and registers __BuildControlContent1 as the content for
 * ContentPlaceHolder1. When the master instantiates that content, the builders run top-down: a
 * header control, an error label, a three-tab container (team details, membership grids, comments)
 * and a Save button. The two membership grids each get rows from a GLOBAL select method, keyed by
 * the ID query value. Per-row DataBinding handlers then fill text and links from each row's data
 * item.
 */
#pragma warning disable 1591

using System.Web.UI;

namespace ASP {
    
    
    /// <summary>
    /// teampage_aspx 的类。
    /// </summary>
    /// <remarks>
    /// 自动生成的类。
    /// </remarks>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class teampage_aspx : global::TeamPage, System.Web.IHttpHandler {
        
        /// <summary>
        /// Set by the first constructed instance so that later instances in the same application
        /// domain skip rebuilding the dependency list.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Holds the wrapped dependency list built once in the constructor. FrameworkInitialize
        /// hands it to every instance through AddWrappedFileDependencies.
        /// </summary>
        private static object @__fileDependencies;

        /// <summary>
        /// Sets the page's virtual path on each new instance. The first instance also builds the
        /// shared file dependency list. The path must be set here because
        /// GetWrappedFileDependencies and later resource and theme lookups resolve relative to it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public teampage_aspx() {
            string[] dependencies;
            // App-relative path of the markup this class renders. The dependency list below and
            // ResolveUrl calls depend on it.
            this.AppRelativeVirtualPath = "~/TeamPage.aspx";
            // Only the first instance builds the array. Every later instance reuses the static
            // result, so the ten entries below are fixed for the life of the application domain.
            if ((teampage_aspx.@__initialized == false)) {
                dependencies = new string[10];
                dependencies[0] = "~/TeamPage.aspx.cs";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/TeamPage.aspx";
                dependencies[4] = "~/Comments.ascx";
                dependencies[5] = "~/Comments.ascx.cs";
                dependencies[6] = "~/ListHeader.ascx";
                dependencies[7] = "~/ListHeader.ascx.cs";
                dependencies[8] = "~/ListFilter.ascx";
                dependencies[9] = "~/ListFilter.ascx.cs";
                // Wraps the ten virtual paths so the runtime can watch them. A change to the page,
                // master, any of the three user controls or their code files invalidates this
                // compiled page.
                teampage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                teampage_aspx.@__initialized = true;
            }
            // HttpServerUtility.ScriptTimeout is measured in seconds and takes effect only when
            // the application is not running in debug mode.
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// Creates the ListHeader user control, stores it in the ListHeader1 field and returns it
        /// so __BuildControlContent1 can place it first in the content area.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private listheader_ascx @__BuildControlListHeader1() {
            listheader_ascx @__ctrl;
            @__ctrl = new listheader_ascx();
            this.ListHeader1 = @__ctrl;
            // Attaches the user control to this page before its ID is set, so the control can
            // build its own child tree in the page's context.
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the red message label placed under the header. It starts hidden, so it renders
        /// nothing until Visible is set to true.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // Applies any stylesheet-theme skin first, so the explicit properties set after this
            // call take precedence over skin values.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label1";
            // Opts this label out of the page theme Basic. Without this, the theme's skin, applied
            // later in the lifecycle, could replace the red ForeColor set below.
            @__ctrl.EnableTheming = false;
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            // A hidden ASP.NET control is not rendered at all, not even as an empty span, until
            // Visible is set to true on a later request.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the caption for the team Name box. Its text comes from the global resource class
        /// named Resource under the key Name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelName() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelName";
            // GetGlobalResourceObject resolves against the current UI culture set during
            // InitializeCulture. Convert.ToString turns a missing (null) resource into an empty
            // caption rather than throwing.
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Name"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the single-line Name text box and stores it in the Name field, where the base
        /// class can read and write the team name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlName() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Name = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Name";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the caption for the Description box from the Description resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelDescription() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelDescription = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelDescription";
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Description"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Description editor and stores it in the Description field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlDescription() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Description = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Description";
            // The fixed 100 by 400 pixel size, together with MultiLine mode, makes this render as
            // a textarea rather than an input element.
            @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(100D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.TextMode = global::System.Web.UI.WebControls.TextBoxMode.MultiLine;
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(400D, global::System.Web.UI.WebControls.UnitType.Pixel);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the caption for the team Email box from the Email resource key. The same key also
        /// heads the Email columns in both grids.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelEmail() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelEmail = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmail";
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Email"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the single-line Email text box and stores it in the Email field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlEmail() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Email = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Email";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the caption for the organisational unit selector from the OrgUnit resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelOrgUnit() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelOrgUnit = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelOrgUnit";
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "OrgUnit"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the OrgUnit drop-down with no items. Its list stays empty unless items are added
        /// to the OrgUnitList field on each request or restored from view state.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlOrgUnitList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.OrgUnitList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "OrgUnitList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the Team tab. It lays out four caption/input pairs in order (Name, Description,
        /// Email, OrgUnit), separated by literal whitespace and line breaks. The order of
        /// AddParsedSubObject calls is the render order, so reordering these calls reorders the
        /// form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Literal controls carry the markup whitespace between tags. They change only the
            // emitted HTML, not layout logic.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControlLabelName();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.@__BuildControlName();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
      "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabelDescription();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            global::System.Web.UI.WebControls.TextBox @__ctrl4;
            @__ctrl4 = this.@__BuildControlDescription();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
      "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.@__BuildControlLabelEmail();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            global::System.Web.UI.WebControls.TextBox @__ctrl6;
            @__ctrl6 = this.@__BuildControlEmail();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
      "));
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.@__BuildControlLabelOrgUnit();
            @__parser.AddParsedSubObject(@__ctrl7);
            // A non-breaking space keeps the OrgUnit caption and drop-down on one line, unlike the
            // other pairs, which are separated by a newline.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__ctrl8;
            @__ctrl8 = this.@__BuildControlOrgUnitList();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
    "));
        }
        
        /// <summary>
        /// Creates the first tab of TabContainer1 and stores it in TabPanelTeam. Its header text
        /// comes from the Team resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelTeam() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelTeam = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // The template is instantiated into the panel later, not here. The Team tab's controls
            // therefore exist only after the tab container creates its child controls.
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            @__ctrl.ID = "TabPanelTeam";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Team"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the ListFilter user control shown at the top of the Members tab and stores it in
        /// the ListFilter field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private listfilter_ascx @__BuildControlListFilter() {
            listfilter_ascx @__ctrl;
            @__ctrl = new listfilter_ascx();
            this.ListFilter = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListFilter";
            return @__ctrl;
        }
        
        /// <summary>
        /// Supplies the TEAM_ID argument to GetTeamUsers from the ID query-string value, converted
        /// to Int32. For example, TeamPage.aspx?ID=7 passes 7.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control7() {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.QueryStringParameter();
            // When the query string has no ID, the parameter falls back to "0", which converts to
            // team id 0.
            @__ctrl.DefaultValue = "0";
            @__ctrl.Name = "TEAM_ID";
            @__ctrl.QueryStringField = "ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the single TEAM_ID parameter to ObjectDataSource1's select parameters. The name
        /// must match a parameter name of GLOBAL.GetTeamUsers for the call to resolve.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control6(System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Creates the data source behind GridView_Members. On select, it calls GLOBAL.GetTeamUsers
        /// with TEAM_ID. The grid finds it through the ID string ObjectDataSource1, so that ID and
        /// the grid's DataSourceID must stay equal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            // ObjectDataSource resolves GetTeamUsers by reflection on the type named in TypeName,
            // matching parameters by name. A static method is called directly; otherwise an
            // instance is created with its default constructor.
            @__ctrl.SelectMethod = "GetTeamUsers";
            @__ctrl.TypeName = "GLOBAL";
            this.@__BuildControl__control6(@__ctrl.SelectParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Members caption above the members grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelMembers() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelMembers = @__ctrl;
            @__ctrl.TemplateControl = this;
            // SkinID must be set before ApplyStyleSheetSkin, so the stylesheet skin lookup picks
            // the LeftLabel skin rather than the default label skin.
            @__ctrl.SkinID = "LeftLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelMembers";
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Members"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows the username inside each member row's profile link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control12() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            // Constructor arguments are the static-literal and data-bound-literal counts. Only
            // data-bound slot 0 is written, in the DataBinding handler below.
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control12);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when a member row binds. It writes the row's USER_USERNAME, HTML-encoded, into the
        /// link text.
        /// </summary>
        public void @__DataBind__control12(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            // Inside a GridView template, the binding container is the GridViewRow. Its DataItem
            // is the object GetTeamUsers returned for that row.
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // DataBinder.Eval reads the named field by late binding. Convert.ToString maps null to
            // an empty string. HtmlEncode turns characters such as < and & into entities before
            // they reach the page.
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_USERNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row anchor to the member's user page, with the username literal as its
        /// only child. The anchor's own DataBinding sets the link target.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control11() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            // Every row gets a control with this ID. Rows are separate naming containers, so the
            // rendered client IDs stay distinct.
            @__ctrl.ID = "UserPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control12();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            // Control.DataBind raises the anchor's own DataBinding before binding its children, so
            // HRef is assigned before the username text is filled.
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control11);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the anchor target from the row's USER_ID. For example, USER_ID 42 gives
        /// UserPage.aspx?ID=42. A null USER_ID leaves a link ending in ID=.
        /// </summary>
        public void @__DataBinding__control11(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // string.Concat(object, object) treats a null value as empty. The outer
            // Convert.ToString calls only pass the resulting string through.
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString(string.Concat("UserPage.aspx?ID=", DataBinder.Eval(Container.DataItem, "USER_ID"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Template body for the Username column of the members grid. It adds one anchor per
        /// instantiated row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control10(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control11();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the Username column: one link per member row, sorted by USER_USERNAME when its
        /// header is clicked, with the header from the Username resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control9() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            // A null extract method makes this a display-only template, so no values flow back
            // from it on update.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control10), null);
            // This string is passed to the data source as the sort expression. It must name a
            // column the GetTeamUsers result can be sorted on.
            @__ctrl.SortExpression = "USER_USERNAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Username"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows a member's first name in the Firstname column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control15() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control15);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_NAME, HTML-encoded, into slot 0 of the first-name literal.
        /// </summary>
        public void @__DataBind__control15(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body for the Firstname column, holding just the bound literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control14(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control15();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the Firstname column, sortable by USER_NAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control13() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control14), null);
            @__ctrl.SortExpression = "USER_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Firstname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows a member's surname.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control18() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control18);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_SURNAME, HTML-encoded, into slot 0 of the surname literal.
        /// </summary>
        public void @__DataBind__control18(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_SURNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body for the Surname column, holding just the bound literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control17(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control18();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the Surname column, sortable by USER_SURNAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control16() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control17), null);
            @__ctrl.SortExpression = "USER_SURNAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Surname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows a member's email address as the link text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control22() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control22);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_EMAIL, HTML-encoded, as the visible text of the mail link.
        /// </summary>
        public void @__DataBind__control22(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_EMAIL"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row mail link. Its target is set in its own DataBinding handler and its
        /// text comes from the child literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control21() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "UserEmailLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control22();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control21);
            return @__ctrl;
        }
        
        public void @__DataBinding__control21(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString(string.Concat("mailto:", DataBinder.Eval(Container.DataItem, "USER_EMAIL"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Template body for the members Email column: whitespace, the mail link, whitespace.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control20(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  			          "));
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control21();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                "));
        }
        
        /// <summary>
        /// Defines the members Email column, sortable by USER_EMAIL, with the header from the Email
        /// resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control19() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control20), null);
            @__ctrl.SortExpression = "USER_EMAIL";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Email"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the literal that shows whether a member is a leader as a localized Yes or No.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control25() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control25);
            return @__ctrl;
        }
        
        /// <summary>
        /// Evaluates the row's TEAMMEMBER_FLAGS and shows Yes when bit 0 is set, otherwise No.
        /// Unlike the other cells, this text is not HTML-encoded; it comes only from the two
        /// resource strings.
        /// </summary>
        public void @__DataBind__control25(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // GLOBAL.GetObjectInt turns the evaluated value into an int before the mask. Flags 3
            // gives 3 & 1 = 1, so Yes; flags 2 gives 2 & 1 = 0, so No. Only bit 0 matters here;
            // higher bits are ignored by this column.
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Convert.ToBoolean(global::GLOBAL.GetObjectInt(DataBinder.Eval(Container.DataItem, "TEAMMEMBER_FLAGS")) & 1) ? global::Resources.Resource.Yes : global::Resources.Resource.No, System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Template body for the Leader column, holding just the Yes/No literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control24(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control25();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the Leader column, which exists only in the members grid. Sorting uses the raw
        /// TEAMMEMBER_FLAGS value, so rows order by the whole number, not by bit 0 alone.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control23() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control24), null);
            @__ctrl.SortExpression = "TEAMMEMBER_FLAGS";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Leader"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the per-row selection check box for the members grid. Its tooltip comes from the
        /// Select resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control28() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // Each row has its own chkSelect. Row-level lookups by this ID find the box of that
            // row only, because each GridViewRow is a naming container.
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template body for the members Select column, holding one check box per row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control27(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control28();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Builds the bold footer label of the members grid. It carries no text here, so it renders
        /// empty until its Text is assigned.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control30() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            // RGB 129, 0, 0 is a dark red. EnableTheming false on the next line keeps the Basic
            // theme from overriding this colour and the bold font.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer template body for the members Select column, adding the LabelTotal label.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control29(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control30();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the Select column. Each row gets a check box and the footer gets LabelTotal. The
        /// footer appears only because the grid sets ShowFooter. The column has no SortExpression,
        /// so its header is not a sort link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control26() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control27), null);
            @__ctrl.FooterTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control29));
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the six member columns in display order: Username, Firstname, Surname, Email,
        /// Leader, Select. Column indexes used elsewhere, such as Cells[4] for Leader, depend on
        /// this order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control8(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.TemplateField @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control9();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.TemplateField @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control13();
            @__ctrl.Add(@__ctrl2);
            global::System.Web.UI.WebControls.TemplateField @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control16();
            @__ctrl.Add(@__ctrl3);
            global::System.Web.UI.WebControls.TemplateField @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control19();
            @__ctrl.Add(@__ctrl4);
            global::System.Web.UI.WebControls.TemplateField @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control23();
            @__ctrl.Add(@__ctrl5);
            global::System.Web.UI.WebControls.TemplateField @__ctrl6;
            @__ctrl6 = this.@__BuildControl__control26();
            @__ctrl.Add(@__ctrl6);
        }
        
        /// <summary>
        /// Builds the grid of current team members. It is bound declaratively to ObjectDataSource1,
        /// shows 15 rows per page and re-queries the source on paging and sorting.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.GridView @__BuildControlGridView_Members() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView_Members = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView_Members";
            @__ctrl.PageSize = 15;
            @__ctrl.AutoGenerateColumns = false;
            // DataKeyNames keeps each row's USER_ID in the grid's DataKeys, so a row can be mapped
            // back to its user without a hidden column.
            @__ctrl.DataKeyNames = new string[] {
                    "USER_ID"};
            @__ctrl.ShowFooter = true;
            // With DataSourceID set, the grid binds itself during PreRender and on paging or
            // sorting, with no explicit DataBind call needed.
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.AllowPaging = true;
            // With no SortParameterName set on ObjectDataSource1, sorting works only when
            // GetTeamUsers returns a DataSet, DataTable or DataView.
            @__ctrl.AllowSorting = true;
            this.@__BuildControl__control8(@__ctrl.Columns);
            // RowDataBound fires once for every header, data, footer and pager row. The handler
            // must check the row type before touching row-specific controls.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView_Members_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Leader check box under the members grid and stores it in CheckBox_Leader. Its
        /// caption reuses the Leader resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_Leader() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_Leader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_Leader";
            // AutoPostBack makes each tick or untick post back at once. That postback raises
            // CheckedChanged and runs CheckBox_Leader_CheckedChanged.
            @__ctrl.AutoPostBack = true;
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Leader"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.CheckedChanged += new System.EventHandler(this.CheckBox_Leader_CheckedChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the &lt;&lt; button, which sits in the middle cell and points toward the members
        /// grid on the left. A click runs Button_Add_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Add() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Add = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(50D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ID = "Button_Add";
            @__ctrl.Text = "<<";
            @__ctrl.Click += new System.EventHandler(this.Button_Add_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the &gt;&gt; button, which points toward the non-members grid on the right. A
        /// click runs Button_Remove_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Remove() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Remove = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(50D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ID = "Button_Remove";
            @__ctrl.Text = ">>";
            @__ctrl.Click += new System.EventHandler(this.Button_Remove_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Supplies the TEAM_ID argument to GetNonTeamUsers from the same ID query-string value. It
        /// is a separate instance, because a parameter belongs to one collection.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control32() {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.QueryStringParameter();
            @__ctrl.DefaultValue = "0";
            @__ctrl.Name = "TEAM_ID";
            @__ctrl.QueryStringField = "ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the single TEAM_ID parameter to ObjectDataSource2's select parameters.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control31(System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control32();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Creates the data source behind GridView_NonMembers. It calls GLOBAL.GetNonTeamUsers with
        /// the same TEAM_ID as the members source, so both grids always describe the same team.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource2() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource2";
            @__ctrl.SelectMethod = "GetNonTeamUsers";
            @__ctrl.TypeName = "GLOBAL";
            this.@__BuildControl__control31(@__ctrl.SelectParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Users caption above the non-members grid, using the same LeftLabel skin as
        /// the Members caption.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelUsers() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelUsers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LeftLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelUsers";
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Users"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the username literal for each non-member row's profile link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control37() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control37);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_USERNAME, HTML-encoded, as the text of a non-member's profile
        /// link.
        /// </summary>
        public void @__DataBind__control37(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_USERNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row profile anchor in the non-members grid. Its ID matches the members
        /// grid's anchor without clashing, because each row is its own naming container.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control36() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "UserPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control37();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control36);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the non-member link target to UserPage.aspx?ID= followed by the row's USER_ID, the
        /// same shape as in the members grid.
        /// </summary>
        public void @__DataBinding__control36(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString(string.Concat("UserPage.aspx?ID=", DataBinder.Eval(Container.DataItem, "USER_ID"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Template body for the non-members Username column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control35(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control36();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the non-members Username column, sortable by USER_USERNAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control34() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control35), null);
            @__ctrl.SortExpression = "USER_USERNAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Username"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the first-name literal for non-member rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control40() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control40);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_NAME, HTML-encoded, into the non-member first-name literal.
        /// </summary>
        public void @__DataBind__control40(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_NAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body for the non-members Firstname column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control39(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control40();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the non-members Firstname column, sortable by USER_NAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control38() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control39), null);
            @__ctrl.SortExpression = "USER_NAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Firstname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the surname literal for non-member rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control43() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control43);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_SURNAME, HTML-encoded, into the non-member surname literal.
        /// </summary>
        public void @__DataBind__control43(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_SURNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Template body for the non-members Surname column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control42(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control43();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the non-members Surname column, sortable by USER_SURNAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control41() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control42), null);
            @__ctrl.SortExpression = "USER_SURNAME";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Surname"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the email text literal for non-member rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control47() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control47);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the row's USER_EMAIL, HTML-encoded, as the visible mail link text.
        /// </summary>
        public void @__DataBind__control47(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(DataBinder.Eval(Container.DataItem, "USER_EMAIL"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Builds the per-row mail link for non-members. Its target is set in the DataBinding
        /// handler that follows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control46() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "UserEmailLink";
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control47();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control46);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the non-member mail link target to mailto: followed by USER_EMAIL.
        /// </summary>
        public void @__DataBinding__control46(object sender, System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString(string.Concat("mailto:", DataBinder.Eval(Container.DataItem, "USER_EMAIL"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Template body for the non-members Email column: whitespace, the mail link, whitespace.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control45(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  			          "));
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control46();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                "));
        }
        
        /// <summary>
        /// Defines the non-members Email column, sortable by USER_EMAIL.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control44() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control45), null);
            @__ctrl.SortExpression = "USER_EMAIL";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Email"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the per-row selection check box for the non-members grid, with the same chkSelect
        /// ID as the members grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control50() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template body for the non-members Select column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control49(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control50();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Builds the bold dark-red footer label of the non-members grid. It has no text until one
        /// is assigned.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control52() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer template body for the non-members Select column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control51(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control52();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Defines the non-members Select column: a check box per row and LabelTotal in the footer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control48() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control49), null);
            @__ctrl.FooterTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control51));
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds five columns in order: Username, Firstname, Surname, Email, Select. There is no
        /// Leader column, so Select is at index 4 here but at index 5 in the members grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control33(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.TemplateField @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control34();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.TemplateField @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control38();
            @__ctrl.Add(@__ctrl2);
            global::System.Web.UI.WebControls.TemplateField @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control41();
            @__ctrl.Add(@__ctrl3);
            global::System.Web.UI.WebControls.TemplateField @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control44();
            @__ctrl.Add(@__ctrl4);
            global::System.Web.UI.WebControls.TemplateField @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control48();
            @__ctrl.Add(@__ctrl5);
        }
        
        /// <summary>
        /// Builds the grid of users outside the team. It uses the same 15-row paging, sorting and
        /// USER_ID keys as the members grid, fed by ObjectDataSource2.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.GridView @__BuildControlGridView_NonMembers() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView_NonMembers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView_NonMembers";
            @__ctrl.PageSize = 15;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.DataKeyNames = new string[] {
                    "USER_ID"};
            @__ctrl.ShowFooter = true;
            // Binds to the second data source, so paging or sorting this grid re-queries
            // GetNonTeamUsers only.
            @__ctrl.DataSourceID = "ObjectDataSource2";
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            this.@__BuildControl__control33(@__ctrl.Columns);
            // Row binding for this grid goes to its own handler, separate from the members grid's
            // handler.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView_NonMembers_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the Members tab's update panel: the filter control, then a table with three cells.
        /// The left cell holds the members grid and Leader box, the middle cell the two move
        /// buttons, and the right cell the non-members grid. Each data source is added just before
        /// the grid that names it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control5(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            listfilter_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListFilter();
            @__parser.AddParsedSubObject(@__ctrl1);
            // Literal HTML opening the three-cell layout table. The fixed widths are in the markup
            // strings, not in control properties.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      <table>
        <tr>
          <td style=""width: 100px"">
            "));
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl2;
            @__ctrl2 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
            "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabelMembers();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />

            "));
            global::System.Web.UI.WebControls.GridView @__ctrl4;
            @__ctrl4 = this.@__BuildControlGridView_Members();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"

            "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl5;
            @__ctrl5 = this.@__BuildControlCheckBox_Leader();
            @__parser.AddParsedSubObject(@__ctrl5);
            // Closes the members cell and opens the 60-pixel middle cell that holds the move
            // buttons.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"

          </td>
          <td style=""width: 60px;"">
            "));
            global::System.Web.UI.WebControls.Button @__ctrl6;
            @__ctrl6 = this.@__BuildControlButton_Add();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br /><br />
            "));
            global::System.Web.UI.WebControls.Button @__ctrl7;
            @__ctrl7 = this.@__BuildControlButton_Remove();
            @__parser.AddParsedSubObject(@__ctrl7);
            // Closes the middle cell and opens the right-hand cell for the non-members list.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
          </td>
          <td style=""width: 100px"">
            "));
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl8;
            @__ctrl8 = this.@__BuildControlObjectDataSource2();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
            "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.@__BuildControlLabelUsers();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />

            "));
            global::System.Web.UI.WebControls.GridView @__ctrl10;
            @__ctrl10 = this.@__BuildControlGridView_NonMembers();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
        </tr>
      </table>
    "));
        }
        
        /// <summary>
        /// Wraps the whole Members tab body in an UpdatePanel. Postbacks from controls inside it,
        /// such as the Leader box, the move buttons, paging and sorting, can then refresh just this
        /// region as partial-page updates.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.UpdatePanel @__BuildControl__control4() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            @__ctrl.TemplateControl = this;
            // The panel's content is built later from __BuildControl__control5. The grids and
            // buttons therefore exist only once the panel instantiates its template.
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control5));
            return @__ctrl;
        }
        
        /// <summary>
        /// Body of the Members tab: the update panel between whitespace literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control3(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
            global::System.Web.UI.UpdatePanel @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control4();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
        }
        
        /// <summary>
        /// Creates the second tab of TabContainer1 and stores it in TabPanelMembers. Its header
        /// reuses the Members resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelMembers() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelMembers = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control3));
            @__ctrl.ID = "TabPanelMembers";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Members"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the Comments user control shown on the third tab and stores it in the Comments
        /// field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private comments_ascx @__BuildControlComments() {
            comments_ascx @__ctrl;
            @__ctrl = new comments_ascx();
            this.Comments = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "Comments";
            return @__ctrl;
        }
        
        /// <summary>
        /// Body of the Comments tab: the Comments control between whitespace literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control53(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
      "));
            comments_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlComments();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
        }
        
        /// <summary>
        /// Creates the third tab and stores it in TabPanelComments, with the header from the
        /// Comments resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelComments() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelComments = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control53));
            @__ctrl.ID = "TabPanelComments";
            @__ctrl.HeaderText = System.Convert.ToString(GetGlobalResourceObject("Resource", "Comments"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the tab container and adds the Team, Members and Comments panels in that order,
        /// which gives them tab positions 0, 1 and 2. Inserting a panel shifts the index of every
        /// panel after it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::AjaxControlToolkit.TabContainer @__BuildControlTabContainer1() {
            global::AjaxControlToolkit.TabContainer @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabContainer();
            this.TabContainer1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TabContainer1";
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace literals between panels only affect the emitted markup; the panels' order
            // is set by the order of these calls.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
            global::AjaxControlToolkit.TabPanel @__ctrl1;
            @__ctrl1 = this.@__BuildControlTabPanelTeam();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
            global::AjaxControlToolkit.TabPanel @__ctrl2;
            @__ctrl2 = this.@__BuildControlTabPanelMembers();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
    "));
            global::AjaxControlToolkit.TabPanel @__ctrl3;
            @__ctrl3 = this.@__BuildControlTabPanelComments();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Save button below the tabs. A click runs Button_Save_Click on the server.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // The inline script disables the button in the browser as soon as it is clicked, so a
            // second click cannot start a second save while the first postback is running.
            @__ctrl.OnClientClick = "this.disabled=true";
            // With submit behavior off, the button posts back through the page's postback script,
            // which ASP.NET appends after OnClientClick. Disabling the button first therefore does
            // not stop the postback.
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = System.Convert.ToString(GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills ContentPlaceHolder1 of Navigation.master, in this order: ListHeader, the hidden
        /// red Label1, the tab container and the Save button. Controls created here are reachable
        /// through their fields only after the master instantiates this template.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  "));
            listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
  "));
            global::AjaxControlToolkit.TabContainer @__ctrl3;
            @__ctrl3 = this.@__BuildControlTabContainer1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
  <br />
  "));
            global::System.Web.UI.WebControls.Button @__ctrl4;
            @__ctrl4 = this.@__BuildControlButton_Save();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"<br />
  <br />
"));
        }
        
        /// <summary>
        /// Sets page-level options, selects the culture and registers this page's content with the
        /// master. It runs inside FrameworkInitialize, before any child controls exist.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlTree(teampage_aspx @__ctrl) {
            // Master page whose ContentPlaceHolder1 receives __BuildControlContent1.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            // Names the Basic theme, whose skins apply to every control here except those with
            // EnableTheming set to false.
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Sets the request culture before any builder runs. Every GetGlobalResourceObject call
            // in the content therefore reads resources for the culture chosen here.
            this.InitializeCulture();
            // Registers, but does not run, the content builder. The master page instantiates it
            // into ContentPlaceHolder1 when it builds its own controls.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
"));
        }
        
        /// <summary>
        /// Lets the base class initialize first, then builds the control tree, then attaches the
        /// shared file dependencies. The dependency list comes from the static field filled in the
        /// constructor, so the constructor must have run before this.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(teampage_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed constant. The page framework uses it to tie view state to this page
        /// type, so changing it invalidates view state posted from previously rendered copies of
        /// the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return -2131553282;
        }
        
        /// <summary>
        /// Handles the request by delegating directly to the base page processing, which runs the
        /// full page lifecycle.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
