/*
 * Builds the control tree of the EmailList.aspx page on top of the EmailList base class and serves
 * it as an HTTP handler. FrameworkInitialize sets the master page, theme and culture, then
 * registers a content template for ContentPlaceHolder1. That template creates the list header,
 * column and filter user controls, an ObjectDataSource that reads emails through GetEmails and
 * deletes through DeleteEmail, a paged and sortable grid inside a conditional UpdatePanel, and a
 * collapsible panel of bulk-action buttons. Each outer grid row also holds a hidden placeholder
 * with a nested grid of similar email columns. Cell text and links are filled per row by
 * DataBinding handlers, while row, sort, delete and button events go to handlers inherited from
 * EmailList. Static fields hold the string resource and file dependencies, filled by the first
 * instance and reused by later ones.
 */
#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// Derives from EmailList, which supplies the control fields assigned below (ListHeader1,
    /// GridView1, ObjectDataSource1, the buttons and panels) and every event handler method wired
    /// here. Implementing IHttpHandler lets the runtime hand a request straight to ProcessRequest
    /// on an instance of this class.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class emaillist_aspx : EmailList, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Guards the one-time setup in the constructor. It becomes true only after both cached
        /// statics below have been assigned, so later instances skip re-reading the string resource
        /// and rebuilding the dependency list.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Holds the page's string resource, read once by ReadStringResource in the constructor.
        /// FrameworkInitialize passes it to SetStringResourcePointer with offset 0 for every
        /// instance, so all instances share the same resource object.
        /// </summary>
        private static object @__stringResource;

        /// <summary>
        /// Wrapped form of the ten file paths listed in the constructor. FrameworkInitialize adds
        /// it to every instance with AddWrappedFileDependencies, so the page depends on each of
        /// those files.
        /// </summary>
        private static object @__fileDependencies;

        /// <summary>
        /// Sets the page's app-relative path, fills the static caches on the first construction
        /// only, and raises the script timeout on every instance. Nothing here touches controls;
        /// the tree is built later in FrameworkInitialize.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public emaillist_aspx() {
            string[] dependencies;
            // Identifies this handler as ~/EmailList.aspx at the application root. Relative URLs
            // used below, such as images/delete.gif or EmailPage.aspx?ID=, resolve against this
            // location, so moving the page into a folder would change where they point.
            this.AppRelativeVirtualPath = "~/EmailList.aspx";
            // Only an instance that finds the flag false runs the block. The values it computes
            // are the same for every instance, so instances created after the flag is set reuse
            // them without reading anything again.
            if ((global::ASP.emaillist_aspx.@__initialized == false)) {
                global::ASP.emaillist_aspx.@__stringResource = this.ReadStringResource();
                // Ten entries, indexes 0 to 9: this page and its code file, the Navigation master
                // and its code file, and the ListColumns, ListHeader and ListFilter user controls
                // with their code files. The array length must match the number of assignments
                // that follow; an eleventh entry would need a larger array.
                dependencies = new string[10];
                dependencies[0] = "~/ListColumns.ascx.cs";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/EmailList.aspx";
                dependencies[4] = "~/ListColumns.ascx";
                dependencies[5] = "~/ListHeader.ascx";
                dependencies[6] = "~/ListHeader.ascx.cs";
                dependencies[7] = "~/ListFilter.ascx";
                dependencies[8] = "~/EmailList.aspx.cs";
                dependencies[9] = "~/ListFilter.ascx.cs";
                // Converted once into the form that AddWrappedFileDependencies accepts. A change
                // to any listed file makes the page's compiled form out of date, so it is rebuilt
                // on a following request.
                global::ASP.emaillist_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set only after both caches are assigned, so within this sequence the flag never
                // marks a cache that is still null.
                global::ASP.emaillist_aspx.@__initialized = true;
            }
            // ScriptTimeout is measured in seconds and applies to the current request, which is
            // why it is set on every instance rather than inside the one-time block above.
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// Creates the ListHeader user control, stores it in the inherited ListHeader1 field so
        /// base-class code can reach it, initializes it against this page, then gives it its ID.
        /// The returned control is added to the content template by __BuildControlContent1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UserControl @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            // InitializeAsUserControl lets the user control build its own children with this page
            // as its Page. It runs before the ID is set, so the ID only matters once the control
            // is placed in the tree.
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same steps as the header builder, for the ListColumns user control stored in
        /// ListColumns1. The three user control builders are called in order header, columns,
        /// filter, which is also their order on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UserControl @__BuildControlListColumns1() {
            global::ASP.listcolumns_ascx @__ctrl;
            @__ctrl = new global::ASP.listcolumns_ascx();
            this.ListColumns1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListColumns1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the ListFilter user control; the inherited field and the control ID share the
        /// name ListFilter, so FindControl("ListFilter") and the field refer to the same instance.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UserControl @__BuildControlListFilter() {
            global::ASP.listfilter_ascx @__ctrl;
            @__ctrl = new global::ASP.listfilter_ascx();
            this.ListFilter = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListFilter";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Label1, a red message label that starts hidden. It renders nothing until code
        /// sets Visible to true, and its text is empty here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // ApplyStyleSheetSkin runs before the explicit property values, so every value set in
            // the lines after it overrides what the stylesheet skin supplied.
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // With theming turned off, the page theme Basic cannot replace the red ForeColor
            // assigned two lines later.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = global::System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Maps the TicketID query-string value to the select parameter nTicketID as an Int32. It
        /// has no DefaultValue, so a request without TicketID passes null to GetEmails.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control3() {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.QueryStringParameter();
            @__ctrl.Name = "nTicketID";
            @__ctrl.QueryStringField = "TicketID";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Maps CustomerID from the query string to nCustomerID as an Int32; like nTicketID, a
        /// missing value passes null.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control4() {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.QueryStringParameter();
            @__ctrl.Name = "nCustomerID";
            @__ctrl.QueryStringField = "CustomerID";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// sType reads from no request source, so GetEmails receives its DefaultValue "All" unless
        /// code changes the parameter before the select runs.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter @__BuildControl__control5() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "sType";
            @__ctrl.Type = global::System.TypeCode.String;
            @__ctrl.DefaultValue = "All";
            return @__ctrl;
        }
        
        /// <summary>
        /// Maps the Archive query-string value to nArchive as an Int32; a missing Archive value
        /// passes null.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control6() {
            global::System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.QueryStringParameter();
            @__ctrl.Name = "nArchive";
            @__ctrl.QueryStringField = "Archive";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the select parameter collection in the order nTicketID, nCustomerID, sType,
        /// nArchive. ObjectDataSource matches parameters by name against the GetEmails method on
        /// the type GLOBAL, so renaming one here means the method signature must change too.
        /// Example: a request with ?TicketID=7&amp;Archive=1 yields nTicketID=7, nCustomerID=null,
        /// sType="All" and nArchive=1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.QueryStringParameter @__parameter0;
            global::System.Web.UI.WebControls.QueryStringParameter @__parameter1;
            global::System.Web.UI.WebControls.Parameter @__parameter2;
            global::System.Web.UI.WebControls.QueryStringParameter @__parameter3;
            @__parameter0 = this.@__BuildControl__control3();
            @__ctrl.Add(@__parameter0);
            @__parameter1 = this.@__BuildControl__control4();
            @__ctrl.Add(@__parameter1);
            @__parameter2 = this.@__BuildControl__control5();
            @__ctrl.Add(@__parameter2);
            @__parameter3 = this.@__BuildControl__control6();
            @__ctrl.Add(@__parameter3);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter @__BuildControl__control8() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "EMAIL_ID";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// DeleteEmail gets one Int32 parameter named EMAIL_ID. The grid fills it from its DataKeys
        /// because DataKeyNames is also EMAIL_ID, so the name here and the key name on GridView1
        /// must stay equal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control7(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.Parameter @__parameter8;
            @__parameter8 = this.@__BuildControl__control8();
            @__ctrl.Add(@__parameter8);
        }
        
        /// <summary>
        /// Declares the data source that GridView1 binds to through its DataSourceID. Select calls
        /// GetEmails and delete calls DeleteEmail on the type named GLOBAL, which ObjectDataSource
        /// looks up by name at run time. No UpdateMethod or InsertMethod is set, so the grid can
        /// only read and delete rows through it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "GetEmails";
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteEmail";
            // Both parameter collections are filled here, before the control is placed in the
            // tree, so they are complete when the grid's first data-bind asks for rows.
            this.@__BuildControl__control2(@__ctrl.SelectParameters);
            this.@__BuildControl__control7(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Per-row expand button, hidden from the start. Its CommandName "Expand" is raised as a
        /// grid RowCommand when clicked, which reaches GridView1_RowCommand; it renders only after
        /// code makes it visible.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control13() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.Visible = false;
            @__ctrl.ID = "ButtonExpand";
            @__ctrl.ImageUrl = "~/Images/Plus.gif";
            @__ctrl.CommandName = "Expand";
            // AlternateText comes from the global resource file Resource under key TreeExpand.
            // Convert.ToString turns a missing (null) entry into an empty string, so a missing key
            // leaves the text blank rather than failing.
            @__ctrl.AlternateText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "TreeExpand"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template builder for the expand column. It runs once per row, so each row gets its
        /// own ButtonExpand instance; the literal whitespace around the button reproduces the
        /// spacing written in the page markup.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t\t"));
            global::System.Web.UI.WebControls.ImageButton @__control13 = this.@__BuildControl__control13();
            @__parser.AddParsedSubObject(@__control13);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t"));
        }
        
        /// <summary>
        /// Sets the expand column's cell width to 16 pixels.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control14(global::System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(16D, global::System.Web.UI.WebControls.UnitType.Pixel);
        }
        
        /// <summary>
        /// First column of the outer grid: it has no header text and no sort expression, so its
        /// header cannot sort. The template is created with no value extractor, so the column adds
        /// nothing when the grid collects row values.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control11() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);
            this.@__BuildControl__control14(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Row delete button. CommandName "Delete" makes the GridView raise RowDeleting and,
        /// because GridView1 has a DataSourceID, then call DeleteEmail with the row's EMAIL_ID key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control17() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "ID_DELETE";
            @__ctrl.ImageUrl = "images/delete.gif";
            @__ctrl.CommandName = "Delete";
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            // OnClientClick takes the resource text JS_AreYouSureDelete verbatim as client script
            // that runs before the postback. The postback is stopped only if that script returns
            // false.
            @__ctrl.OnClientClick = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            global::System.Web.UI.WebControls.ImageButton @__control17 = this.@__BuildControl__control17();
            @__parser.AddParsedSubObject(@__control17);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Delete column; ShowHeader false hides this column's header cell content only, while the
        /// other headers still show.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control15() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// DataBoundLiteralControl(1, 1) reserves one static string slot and one data-bound slot.
        /// The DataBinding handler below writes slot 0 for each row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control21() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control21);
            return @__ctrl;
        }
        
        /// <summary>
        /// Reads EMAIL_FROMNAME from the row's data item, converts it with the current culture and
        /// HTML-encodes it before it becomes the anchor text. BindingContainer is the GridViewRow,
        /// which implements IDataItemContainer, so DataItem is that row's record. A null or DBNull
        /// value becomes an empty string; a field name absent from the record makes DataBinder.Eval
        /// throw.
        /// </summary>
        public void @__DataBind__control21(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_FROMNAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// MailToLink anchor: its child literal shows the sender's name and its own DataBinding
        /// handler sets HRef. When the row data-binds, the anchor's handler runs first and then its
        /// child literal's.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control20() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "MailToLink";
            global::System.Web.UI.DataBoundLiteralControl @__control21 = this.@__BuildControl__control21();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control21);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control20);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the href as "mailto:" followed by the EMAIL_FROMEMAIL value; a value X becomes
        /// mailto:X. Concatenating a DBNull or null value yields just "mailto:".
        /// </summary>
        public void @__DataBinding__control20(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("mailto:" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_FROMEMAIL"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// From column item template: adds one anchor per row with no surrounding whitespace
        /// literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control19(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control20 = this.@__BuildControl__control20();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control20);
        }
        
        /// <summary>
        /// From column: header text comes from resource key From, and SortExpression EMAIL_FROMNAME
        /// is what the Sorting event receives when this header is clicked.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control18() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control19), null);
            @__ctrl.SortExpression = "EMAIL_FROMNAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "From"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal holding the subject text inside the EmailPageLink anchor; filled by the handler
        /// below during row binding.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control25() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control25);
            return @__ctrl;
        }
        
        /// <summary>
        /// Subject text is HTML-encoded like the sender's name, so markup inside a subject shows as
        /// literal characters.
        /// </summary>
        public void @__DataBind__control25(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_SUBJECT"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// EmailPageLink anchor wraps the subject literal; its DataBinding handler sets the link to
        /// the email's detail page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control24() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "EmailPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__control25 = this.@__BuildControl__control25();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control25);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control24);
            return @__ctrl;
        }
        
        /// <summary>
        /// Links to EmailPage.aspx with the row's EMAIL_ID as the ID query value; EMAIL_ID 42 gives
        /// EmailPage.aspx?ID=42. Convert.ToString is applied twice, which leaves the already built
        /// string unchanged.
        /// </summary>
        public void @__DataBinding__control24(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control23(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control24 = this.@__BuildControl__control24();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control24);
        }
        
        /// <summary>
        /// Subject column. ItemStyle.Wrap false stops long subjects from wrapping in their cell;
        /// sorting uses EMAIL_SUBJECT and the header comes from resource key EmailSubject.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control22() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control23), null);
            @__ctrl.ItemStyle.Wrap = false;
            @__ctrl.SortExpression = "EMAIL_SUBJECT";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "EmailSubject"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the email date inside the second link of the row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control29() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control29);
            return @__ctrl;
        }
        
        /// <summary>
        /// EMAIL_DATE is converted with CurrentCulture, so the shown text follows the culture that
        /// InitializeCulture selected for the request.
        /// </summary>
        public void @__DataBind__control29(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// EmailPageLink2 wraps the date, so both the subject cell and the date cell open the same
        /// email page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control28() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "EmailPageLink2";
            global::System.Web.UI.DataBoundLiteralControl @__control29 = this.@__BuildControl__control29();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control29);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control28);
            return @__ctrl;
        }
        
        /// <summary>
        /// Same href as the subject link: EmailPage.aspx?ID= followed by EMAIL_ID.
        /// </summary>
        public void @__DataBinding__control28(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control27(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control28 = this.@__BuildControl__control28();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control28);
        }
        
        /// <summary>
        /// Date column, sorted by EMAIL_DATE with header text from resource key Date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control26() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control27), null);
            @__ctrl.SortExpression = "EMAIL_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// This literal also gets TemplateControl set to the page; the To column shows plain text
        /// with no link around it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control32() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control32);
            return @__ctrl;
        }
        
        /// <summary>
        /// EMAIL_TO is HTML-encoded before display, so a value with angle brackets shows them as
        /// text.
        /// </summary>
        public void @__DataBind__control32(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_TO"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// To column item template: only the recipient literal, no anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control31(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__control32 = this.@__BuildControl__control32();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control32);
        }
        
        /// <summary>
        /// To column, sorted by EMAIL_TO, header from resource key To.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control30() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control31), null);
            @__ctrl.SortExpression = "EMAIL_TO";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal showing the ATTACHMENTS value as plain cell text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control35() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control35);
            return @__ctrl;
        }
        
        /// <summary>
        /// ATTACHMENTS is converted to a string with the current culture and shown as-is, with no
        /// link.
        /// </summary>
        public void @__DataBind__control35(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENTS"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Attachments item template containing only the literal above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control34(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__control35 = this.@__BuildControl__control35();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control35);
        }
        
        /// <summary>
        /// Header text uses the resource key "Att.", which includes the period, so the resource
        /// entry must carry that exact name or the header comes out empty.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control33() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control34), null);
            @__ctrl.SortExpression = "ATTACHMENTS";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Att."), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the customer name inside the customer link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control39() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control39);
            return @__ctrl;
        }
        
        /// <summary>
        /// CUSTOMER_NAME is HTML-encoded before it becomes link text.
        /// </summary>
        public void @__DataBind__control39(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_NAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// CustomerPageLink anchor: text is the customer name, target set from the customer id by
        /// the handler below.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control38() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "CustomerPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__control39 = this.@__BuildControl__control39();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control39);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control38);
            return @__ctrl;
        }
        
        /// <summary>
        /// Links to CustomerPage.aspx?ID= followed by CUSTOMER_ID while the text shows
        /// CUSTOMER_NAME. A row whose CUSTOMER_ID is DBNull gets the link CustomerPage.aspx?ID=
        /// with an empty value.
        /// </summary>
        public void @__DataBinding__control38(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("CustomerPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Customer column item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control37(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control38 = this.@__BuildControl__control38();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control38);
        }
        
        /// <summary>
        /// Customer column: no wrapping in its cells, sorted by CUSTOMER_NAME, header from resource
        /// key Customer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control36() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control37), null);
            @__ctrl.ItemStyle.Wrap = false;
            @__ctrl.SortExpression = "CUSTOMER_NAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Customer"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the assigned administrator's user name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control43() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control43);
            return @__ctrl;
        }
        
        /// <summary>
        /// ADMIN_USERNAME is converted with the current culture and shown without HTML encoding.
        /// </summary>
        public void @__DataBind__control43(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ADMIN_USERNAME"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// AdminPageLink anchor pointing at the assigned administrator's user page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control42() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "AdminPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__control43 = this.@__BuildControl__control43();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control43);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control42);
            return @__ctrl;
        }
        
        /// <summary>
        /// Links to UserPage.aspx with ADMIN_ID as the ID value, while the text shows
        /// ADMIN_USERNAME.
        /// </summary>
        public void @__DataBinding__control42(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("UserPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ADMIN_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Assigned-to column item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control41(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control42 = this.@__BuildControl__control42();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control42);
        }
        
        /// <summary>
        /// Assigned-to column, sorted by ADMIN_USERNAME, header from resource key Assigned_To.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control40() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control41), null);
            @__ctrl.SortExpression = "ADMIN_USERNAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Assigned_To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the ticket date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control47() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control47);
            return @__ctrl;
        }
        
        /// <summary>
        /// The ticket column shows TICKET_DATE as its text, converted with the current culture.
        /// </summary>
        public void @__DataBind__control47(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "TICKET_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// TicketPageLink anchor, linking the ticket date to the ticket page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control46() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "TicketPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__control47 = this.@__BuildControl__control47();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control47);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control46);
            return @__ctrl;
        }
        
        /// <summary>
        /// Links to TicketPage.aspx with TICKET_ID, so the visible text is a date while the target
        /// is the ticket id.
        /// </summary>
        public void @__DataBinding__control46(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("TicketPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "TICKET_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Ticket column item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control45(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control46 = this.@__BuildControl__control46();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control46);
        }
        
        /// <summary>
        /// Ticket column sorts by TICKET_DATE, not by ticket id, and takes its header from resource
        /// key Ticket.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control44() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control45), null);
            @__ctrl.SortExpression = "TICKET_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Ticket"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the answer date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control51() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control51);
            return @__ctrl;
        }
        
        /// <summary>
        /// ANSWER_DATE is shown as the answer column's text, formatted with the current culture.
        /// </summary>
        public void @__DataBind__control51(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ANSWER_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// AnswerEmailPageLink anchor for the answering email.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control50() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "AnswerEmailPageLink";
            global::System.Web.UI.DataBoundLiteralControl @__control51 = this.@__BuildControl__control51();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control51);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control50);
            return @__ctrl;
        }
        
        /// <summary>
        /// Reuses EmailPage.aspx but with ANSWER_ID, so it opens the answering email rather than
        /// the listed one.
        /// </summary>
        public void @__DataBinding__control50(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ANSWER_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Answer column item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control49(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control50 = this.@__BuildControl__control50();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control50);
        }
        
        /// <summary>
        /// Answer column, sorted by ANSWER_DATE, header from resource key Answer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control48() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control49), null);
            @__ctrl.SortExpression = "ANSWER_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Answer"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Per-row checkbox chkSelect with tooltip text from resource key Select. No AutoPostBack
        /// or CheckedChanged handler is set, so checking it does not post back on its own.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control54() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template builder for the select column, one checkbox per row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control53(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__control54 = this.@__BuildControl__control54();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control54);
        }
        
        /// <summary>
        /// Header checkbox chkSelectAll with visible text from resource key Select; no postback
        /// setting or handler is attached to it here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control56() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "chkSelectAll";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header template builder for the select column, creating the select-all checkbox once for
        /// the header row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control55(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__control56 = this.@__BuildControl__control56();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control56);
        }
        
        /// <summary>
        /// Footer label LabelTotal, bold and dark red (RGB 129, 0, 0), with theming off so the skin
        /// cannot change that colour. Its text is empty here, and it renders only because the
        /// grid's ShowFooter is true.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control58() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = global::System.Drawing.Color.FromArgb(((int)(((byte)(129)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "LabelTotal";
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer template builder for the select column, holding the total label.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control57(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Label @__control58 = this.@__BuildControl__control58();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control58);
        }
        
        /// <summary>
        /// Select column with three templates: a bindable item template per row, a header template
        /// with the select-all checkbox, and a footer template with the total label. Header and
        /// footer use CompiledTemplateBuilder because they are instantiated once per grid, not once
        /// per data item.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control52() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control53), null);
            @__ctrl.HeaderTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control55));
            @__ctrl.FooterTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control57));
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Label whose ID, EMAIL_FLAGS, matches the field it shows; the extractor below finds it by
        /// that ID to read the text back.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control61() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "EMAIL_FLAGS";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control61);
            return @__ctrl;
        }
        
        /// <summary>
        /// Unlike the cell literals, this evaluates through the page: Page.GetDataItem returns the
        /// item currently being bound, which is this row's record, and Eval reads EMAIL_FLAGS from
        /// it. Text is assigned only when the page reports a non-null current item; otherwise the
        /// label keeps its previous text.
        /// </summary>
        public void @__DataBinding__control61(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((global::System.Web.UI.WebControls.Label)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            if ((this.Page.GetDataItem() != null)) {
                @__ctrl.Text = global::System.Convert.ToString(this.Eval("EMAIL_FLAGS"), global::System.Globalization.CultureInfo.CurrentCulture);
            }
        }
        
        /// <summary>
        /// Flags item template: whitespace literals around the label reproduce the markup spacing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control60(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t  "));
            global::System.Web.UI.WebControls.Label @__control61 = this.@__BuildControl__control61();
            @__parser.AddParsedSubObject(@__control61);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Two-way extraction for the flags column: looks up EMAIL_FLAGS in the given row and
        /// returns its Text under key EMAIL_FLAGS. If the label is not found the dictionary comes
        /// back empty, so that key is absent. The grid calls this when it collects a row's values
        /// into its Values dictionaries.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public global::System.Collections.Specialized.IOrderedDictionary @__ExtractValues__control60(global::System.Web.UI.Control @__container) {
            global::System.Web.UI.WebControls.Label @__target = ((global::System.Web.UI.WebControls.Label)(@__container.FindControl("EMAIL_FLAGS")));
            global::System.Collections.Specialized.OrderedDictionary @__values = new global::System.Collections.Specialized.OrderedDictionary();
            if ((@__target != null)) {
                @__values["EMAIL_FLAGS"] = @__target.Text;
            }
            return @__values;
        }
        
        /// <summary>
        /// Flags column: no header text and no sort. Its template is bindable with the extractor
        /// above, so the flags text is included when the grid gathers row values.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control59() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control60), new global::System.Web.UI.ExtractTemplateValuesMethod(this.@__ExtractValues__control60));
            return @__ctrl;
        }
        
        /// <summary>
        /// Label ANSWER_ID holding the answer id as text, read back by the extractor below.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control64() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "ANSWER_ID";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control64);
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern as the flags label: Text is set from Eval("ANSWER_ID") only when the page
        /// reports a current data item.
        /// </summary>
        public void @__DataBinding__control64(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((global::System.Web.UI.WebControls.Label)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            if ((this.Page.GetDataItem() != null)) {
                @__ctrl.Text = global::System.Convert.ToString(this.Eval("ANSWER_ID"), global::System.Globalization.CultureInfo.CurrentCulture);
            }
        }
        
        /// <summary>
        /// Item template for the answer-id column, one label per row between whitespace literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control63(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t  "));
            global::System.Web.UI.WebControls.Label @__control64 = this.@__BuildControl__control64();
            @__parser.AddParsedSubObject(@__control64);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Finds ANSWER_ID in the row and returns its text under key ANSWER_ID; a row without the
        /// label yields an empty dictionary.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public global::System.Collections.Specialized.IOrderedDictionary @__ExtractValues__control63(global::System.Web.UI.Control @__container) {
            global::System.Web.UI.WebControls.Label @__target = ((global::System.Web.UI.WebControls.Label)(@__container.FindControl("ANSWER_ID")));
            global::System.Collections.Specialized.OrderedDictionary @__values = new global::System.Collections.Specialized.OrderedDictionary();
            if ((@__target != null)) {
                @__values["ANSWER_ID"] = @__target.Text;
            }
            return @__values;
        }
        
        /// <summary>
        /// Answer-id column without header or sort, bindable through the extractor above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control62() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control63), new global::System.Web.UI.ExtractTemplateValuesMethod(this.@__ExtractValues__control63));
            return @__ctrl;
        }
        
        /// <summary>
        /// Delete button of the nested grid, with the same image, tooltip and confirmation script
        /// as the outer one. The ID ID_DELETE can repeat because every GridViewRow is its own
        /// naming container.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control72() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "ID_DELETE";
            @__ctrl.ImageUrl = "images/delete.gif";
            @__ctrl.CommandName = "Delete";
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.AlternateText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.OnClientClick = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template builder for the nested delete column, one button per nested row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control71(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            global::System.Web.UI.WebControls.ImageButton @__control72 = this.@__BuildControl__control72();
            @__parser.AddParsedSubObject(@__control72);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n              "));
        }
        
        /// <summary>
        /// First column of the nested grid, holding the delete button with its header hidden.
        /// Because GridView2 has no data source control, its delete is carried out only by the
        /// RowDeleting handler.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control70() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control71), null);
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the sender's name in the nested grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control76() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control76);
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as the outer sender name: EMAIL_FROMNAME is HTML-encoded before becoming link text.
        /// </summary>
        public void @__DataBind__control76(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_FROMNAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Nested anchors use IDs A1 to A8 rather than the outer names, so a FindControl call with
        /// an outer ID such as MailToLink finds nothing in a nested row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control75() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A1";
            global::System.Web.UI.DataBoundLiteralControl @__control76 = this.@__BuildControl__control76();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control76);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control75);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the mailto link from EMAIL_FROMEMAIL, as in the outer grid.
        /// </summary>
        public void @__DataBinding__control75(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("mailto:" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_FROMEMAIL"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested From item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control74(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control75 = this.@__BuildControl__control75();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control75);
        }
        
        /// <summary>
        /// Nested From column. Its sort expression is declared, but GridView2 has AllowSorting
        /// false, so its headers do not sort.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control73() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control74), null);
            @__ctrl.SortExpression = "EMAIL_FROMNAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "From"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested subject text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control80() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control80);
            return @__ctrl;
        }
        
        /// <summary>
        /// HTML-encodes EMAIL_SUBJECT for the nested subject link.
        /// </summary>
        public void @__DataBind__control80(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_SUBJECT"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Anchor A2 links the nested subject to the email page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control79() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A2";
            global::System.Web.UI.DataBoundLiteralControl @__control80 = this.@__BuildControl__control80();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control80);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control79);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds EmailPage.aspx?ID= followed by EMAIL_ID for the nested row.
        /// </summary>
        public void @__DataBinding__control79(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested subject item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control78(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control79 = this.@__BuildControl__control79();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control79);
        }
        
        /// <summary>
        /// Nested subject column with header from resource key EmailSubject; unlike the outer one
        /// it sets no ItemStyle.Wrap, so long subjects can wrap.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control77() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control78), null);
            @__ctrl.SortExpression = "EMAIL_SUBJECT";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "EmailSubject"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested email date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control84() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control84);
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats EMAIL_DATE with the current culture for the nested date link.
        /// </summary>
        public void @__DataBind__control84(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Anchor A3 wraps the nested date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control83() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A3";
            global::System.Web.UI.DataBoundLiteralControl @__control84 = this.@__BuildControl__control84();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control84);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control83);
            return @__ctrl;
        }
        
        /// <summary>
        /// Links the nested date to EmailPage.aspx with EMAIL_ID, matching anchor A2.
        /// </summary>
        public void @__DataBinding__control83(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested date item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control82(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control83 = this.@__BuildControl__control83();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control83);
        }
        
        /// <summary>
        /// Nested date column with header from resource key Date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control81() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control82), null);
            @__ctrl.SortExpression = "EMAIL_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested recipient, with TemplateControl set to the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control87() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control87);
            return @__ctrl;
        }
        
        /// <summary>
        /// HTML-encodes EMAIL_TO for the nested To column.
        /// </summary>
        public void @__DataBind__control87(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "EMAIL_TO"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Nested To item template: plain text, no link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control86(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__control87 = this.@__BuildControl__control87();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control87);
        }
        
        /// <summary>
        /// Nested To column with header from resource key To.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control85() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control86), null);
            @__ctrl.SortExpression = "EMAIL_TO";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested attachments value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control90() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control90);
            return @__ctrl;
        }
        
        /// <summary>
        /// Shows ATTACHMENTS as culture-converted text in the nested grid.
        /// </summary>
        public void @__DataBind__control90(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENTS"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Nested attachments item template holding only the literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control89(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__control90 = this.@__BuildControl__control90();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control90);
        }
        
        /// <summary>
        /// Nested attachments column; its header uses the same "Att." resource key as the outer
        /// grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control88() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control89), null);
            @__ctrl.SortExpression = "ATTACHMENTS";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Att."), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested customer name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control94() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control94);
            return @__ctrl;
        }
        
        /// <summary>
        /// HTML-encodes CUSTOMER_NAME for the nested customer link.
        /// </summary>
        public void @__DataBind__control94(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_NAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// Anchor A4 links to the customer page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control93() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A4";
            global::System.Web.UI.DataBoundLiteralControl @__control94 = this.@__BuildControl__control94();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control94);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control93);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds CustomerPage.aspx?ID= followed by CUSTOMER_ID for the nested row.
        /// </summary>
        public void @__DataBinding__control93(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("CustomerPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested customer item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control92(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control93 = this.@__BuildControl__control93();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control93);
        }
        
        /// <summary>
        /// Nested customer column with header from resource key Customer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control91() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control92), null);
            @__ctrl.SortExpression = "CUSTOMER_NAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Customer"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the user name, a column the outer grid does not have.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control98() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control98);
            return @__ctrl;
        }
        
        /// <summary>
        /// USER_USERNAME appears only in the nested grid; the outer grid shows only the assigned
        /// administrator. The value is not HTML-encoded.
        /// </summary>
        public void @__DataBind__control98(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_USERNAME"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Anchor A5 links to the user's page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control97() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A5";
            global::System.Web.UI.DataBoundLiteralControl @__control98 = this.@__BuildControl__control98();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control98);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control97);
            return @__ctrl;
        }
        
        /// <summary>
        /// USER_ID and ADMIN_ID both lead to UserPage.aspx, so the User and Assigned_To columns
        /// open the same page with different ids.
        /// </summary>
        public void @__DataBinding__control97(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("UserPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested user item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control96(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control97 = this.@__BuildControl__control97();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control97);
        }
        
        /// <summary>
        /// Nested user column with header from resource key User, placed between customer and
        /// assigned administrator.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control95() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control96), null);
            @__ctrl.SortExpression = "USER_USERNAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "User"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested assigned administrator's name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control102() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control102);
            return @__ctrl;
        }
        
        /// <summary>
        /// Shows ADMIN_USERNAME as culture-converted text.
        /// </summary>
        public void @__DataBind__control102(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ADMIN_USERNAME"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Anchor A6 links to the administrator's user page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control101() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A6";
            global::System.Web.UI.DataBoundLiteralControl @__control102 = this.@__BuildControl__control102();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control102);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control101);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds UserPage.aspx?ID= followed by ADMIN_ID.
        /// </summary>
        public void @__DataBinding__control101(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("UserPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ADMIN_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested assigned-to item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control100(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control101 = this.@__BuildControl__control101();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control101);
        }
        
        /// <summary>
        /// Nested assigned-to column with header from resource key Assigned_To.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control99() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control100), null);
            @__ctrl.SortExpression = "ADMIN_USERNAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Assigned_To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested ticket date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control106() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control106);
            return @__ctrl;
        }
        
        /// <summary>
        /// Shows TICKET_DATE as culture-formatted text.
        /// </summary>
        public void @__DataBind__control106(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "TICKET_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Anchor A7 links the ticket date to the ticket page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control105() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A7";
            global::System.Web.UI.DataBoundLiteralControl @__control106 = this.@__BuildControl__control106();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control106);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control105);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds TicketPage.aspx?ID= followed by TICKET_ID.
        /// </summary>
        public void @__DataBinding__control105(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("TicketPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "TICKET_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested ticket item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control104(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control105 = this.@__BuildControl__control105();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control105);
        }
        
        /// <summary>
        /// Nested ticket column with header from resource key Ticket.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control103() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control104), null);
            @__ctrl.SortExpression = "TICKET_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Ticket"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal for the nested answer date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control110() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control110);
            return @__ctrl;
        }
        
        /// <summary>
        /// Shows ANSWER_DATE as culture-formatted text.
        /// </summary>
        public void @__DataBind__control110(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ANSWER_DATE"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Anchor A8 links to the answering email.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control109() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "A8";
            global::System.Web.UI.DataBoundLiteralControl @__control110 = this.@__BuildControl__control110();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control110);
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control109);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds EmailPage.aspx?ID= followed by ANSWER_ID, as the outer answer link does.
        /// </summary>
        public void @__DataBinding__control109(object sender, global::System.EventArgs e) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((global::System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("EmailPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ANSWER_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Nested answer item template holding one anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control108(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__control109 = this.@__BuildControl__control109();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control109);
        }
        
        /// <summary>
        /// Nested answer column with header from resource key Answer.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control107() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control108), null);
            @__ctrl.SortExpression = "ANSWER_DATE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Answer"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Nested row checkbox with its own ID chkSelect2, so a search for chkSelect does not match
        /// it; unlike the outer checkbox it has no tooltip.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control113() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "chkSelect2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template builder for the nested select column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control112(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__control113 = this.@__BuildControl__control113();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control113);
        }
        
        /// <summary>
        /// Nested select column with only an item template: no select-all header checkbox and no
        /// footer total.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control111() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control112), null);
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden label EMAIL_FLAGS2. With Visible false it renders no HTML, yet its Text still
        /// holds the flags for server code and for the extractor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control116() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.Visible = false;
            @__ctrl.ID = "EMAIL_FLAGS2";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control116);
            return @__ctrl;
        }
        
        /// <summary>
        /// Sets the hidden label's text from Eval("EMAIL_FLAGS") when the page reports a current
        /// data item, as the outer flags label does.
        /// </summary>
        public void @__DataBinding__control116(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((global::System.Web.UI.WebControls.Label)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            if ((this.Page.GetDataItem() != null)) {
                @__ctrl.Text = global::System.Convert.ToString(this.Eval("EMAIL_FLAGS"), global::System.Globalization.CultureInfo.CurrentCulture);
            }
        }
        
        /// <summary>
        /// Item template builder for the nested flags column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control115(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            global::System.Web.UI.WebControls.Label @__control116 = this.@__BuildControl__control116();
            @__parser.AddParsedSubObject(@__control116);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n              "));
        }
        
        /// <summary>
        /// Reads label EMAIL_FLAGS2 but stores its text under key EMAIL_FLAGS, the same key the
        /// outer grid uses, so values collected from either grid share one key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public global::System.Collections.Specialized.IOrderedDictionary @__ExtractValues__control115(global::System.Web.UI.Control @__container) {
            global::System.Web.UI.WebControls.Label @__target = ((global::System.Web.UI.WebControls.Label)(@__container.FindControl("EMAIL_FLAGS2")));
            global::System.Collections.Specialized.OrderedDictionary @__values = new global::System.Collections.Specialized.OrderedDictionary();
            if ((@__target != null)) {
                @__values["EMAIL_FLAGS"] = @__target.Text;
            }
            return @__values;
        }
        
        /// <summary>
        /// Nested flags column with no header, bindable through the extractor above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control114() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control115), new global::System.Web.UI.ExtractTemplateValuesMethod(this.@__ExtractValues__control115));
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the thirteen nested-grid columns in display order: delete, From, subject, date, To,
        /// attachments, customer, user, assigned administrator, ticket, answer, select and hidden
        /// flags. Cell indexes follow this order, so inserting a column shifts every later index.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control69(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.TemplateField @__field70;
            global::System.Web.UI.WebControls.TemplateField @__field73;
            global::System.Web.UI.WebControls.TemplateField @__field77;
            global::System.Web.UI.WebControls.TemplateField @__field81;
            global::System.Web.UI.WebControls.TemplateField @__field85;
            global::System.Web.UI.WebControls.TemplateField @__field88;
            global::System.Web.UI.WebControls.TemplateField @__field91;
            global::System.Web.UI.WebControls.TemplateField @__field95;
            global::System.Web.UI.WebControls.TemplateField @__field99;
            global::System.Web.UI.WebControls.TemplateField @__field103;
            global::System.Web.UI.WebControls.TemplateField @__field107;
            global::System.Web.UI.WebControls.TemplateField @__field111;
            global::System.Web.UI.WebControls.TemplateField @__field114;
            @__field70 = this.@__BuildControl__control70();
            @__ctrl.Add(@__field70);
            @__field73 = this.@__BuildControl__control73();
            @__ctrl.Add(@__field73);
            @__field77 = this.@__BuildControl__control77();
            @__ctrl.Add(@__field77);
            @__field81 = this.@__BuildControl__control81();
            @__ctrl.Add(@__field81);
            @__field85 = this.@__BuildControl__control85();
            @__ctrl.Add(@__field85);
            @__field88 = this.@__BuildControl__control88();
            @__ctrl.Add(@__field88);
            @__field91 = this.@__BuildControl__control91();
            @__ctrl.Add(@__field91);
            @__field95 = this.@__BuildControl__control95();
            @__ctrl.Add(@__field95);
            @__field99 = this.@__BuildControl__control99();
            @__ctrl.Add(@__field99);
            @__field103 = this.@__BuildControl__control103();
            @__ctrl.Add(@__field103);
            @__field107 = this.@__BuildControl__control107();
            @__ctrl.Add(@__field107);
            @__field111 = this.@__BuildControl__control111();
            @__ctrl.Add(@__field111);
            @__field114 = this.@__BuildControl__control114();
            @__ctrl.Add(@__field114);
        }
        
        /// <summary>
        /// Nested grid GridView2, built once per outer row inside the Expanded placeholder. It is
        /// not stored in a page field, so it can only be reached through its row. It has no
        /// DataSourceID, so it shows rows only after a DataSource is set on it and DataBind is
        /// called.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView @__BuildControl__control68() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            // Applies the theme's stylesheet skin first, so the explicit settings that follow take
            // precedence over it.
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // Shows the nested header row even though the placeholder around the grid starts
            // hidden.
            @__ctrl.ShowHeader = true;
            @__ctrl.ID = "GridView2";
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "position: relative;left: 12px;");
            // Uses EMAIL_ID as the data key, so RowDeleting receives the nested row's email id in
            // its Keys, matching the outer grid's key.
            @__ctrl.DataKeyNames = new string[] {
                    "EMAIL_ID"};
            // Only the thirteen columns added below are shown; AutoGenerateColumns false stops a
            // column being added for each data field.
            @__ctrl.AutoGenerateColumns = false;
            // Sorting stays off here, so the SortExpression values on the nested columns are never
            // used.
            @__ctrl.AllowSorting = false;
            // Columns are added before the RowDeleting handler is attached; neither step binds
            // data.
            this.@__BuildControl__control69(@__ctrl.Columns);
            // A GridView without a data source control raises RowDeleting and expects it to be
            // handled, so GridView2_RowDeleting is where a nested delete must be carried out.
            @__ctrl.RowDeleting += new System.Web.UI.WebControls.GridViewDeleteEventHandler(this.GridView2_RowDeleting);
            return @__ctrl;
        }
        
        /// <summary>
        /// Placeholder Expanded starts hidden; while Visible is false nothing inside it, including
        /// the nested grid, is rendered. The leading literal opens a new table row and a grey cell
        /// spanning the width, so once shown the nested grid appears as a band beneath the outer
        /// row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.PlaceHolder @__BuildControl__control67() {
            global::System.Web.UI.WebControls.PlaceHolder @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.PlaceHolder();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "Expanded";
            @__ctrl.Visible = false;
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        <tr>\r\n        <td colspan=\"100%\" bgcolor=\"#DDDDDD\">\r\n          "));
            global::System.Web.UI.WebControls.GridView @__control68 = this.@__BuildControl__control68();
            @__parser.AddParsedSubObject(@__control68);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item template for the last outer column: whitespace literals around the Expanded
        /// placeholder, one placeholder per row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control66(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t\t\t"));
            global::System.Web.UI.WebControls.PlaceHolder @__control67 = this.@__BuildControl__control67();
            @__parser.AddParsedSubObject(@__control67);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\t\t\t"));
        }
        
        /// <summary>
        /// Last outer column, with no header text, no sort and no value extractor, holding the
        /// placeholder for the nested grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control65() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control66), null);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the outer grid's fifteen columns in display order: expand, delete, From, subject,
        /// date, To, attachments, customer, assigned administrator, ticket, answer, select, flags,
        /// answer id and the expanded placeholder. Cell indexes follow this order, so inserting a
        /// column shifts every later index.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.TemplateField @__field11;
            global::System.Web.UI.WebControls.TemplateField @__field15;
            global::System.Web.UI.WebControls.TemplateField @__field18;
            global::System.Web.UI.WebControls.TemplateField @__field22;
            global::System.Web.UI.WebControls.TemplateField @__field26;
            global::System.Web.UI.WebControls.TemplateField @__field30;
            global::System.Web.UI.WebControls.TemplateField @__field33;
            global::System.Web.UI.WebControls.TemplateField @__field36;
            global::System.Web.UI.WebControls.TemplateField @__field40;
            global::System.Web.UI.WebControls.TemplateField @__field44;
            global::System.Web.UI.WebControls.TemplateField @__field48;
            global::System.Web.UI.WebControls.TemplateField @__field52;
            global::System.Web.UI.WebControls.TemplateField @__field59;
            global::System.Web.UI.WebControls.TemplateField @__field62;
            global::System.Web.UI.WebControls.TemplateField @__field65;
            @__field11 = this.@__BuildControl__control11();
            @__ctrl.Add(@__field11);
            @__field15 = this.@__BuildControl__control15();
            @__ctrl.Add(@__field15);
            @__field18 = this.@__BuildControl__control18();
            @__ctrl.Add(@__field18);
            @__field22 = this.@__BuildControl__control22();
            @__ctrl.Add(@__field22);
            @__field26 = this.@__BuildControl__control26();
            @__ctrl.Add(@__field26);
            @__field30 = this.@__BuildControl__control30();
            @__ctrl.Add(@__field30);
            @__field33 = this.@__BuildControl__control33();
            @__ctrl.Add(@__field33);
            @__field36 = this.@__BuildControl__control36();
            @__ctrl.Add(@__field36);
            @__field40 = this.@__BuildControl__control40();
            @__ctrl.Add(@__field40);
            @__field44 = this.@__BuildControl__control44();
            @__ctrl.Add(@__field44);
            @__field48 = this.@__BuildControl__control48();
            @__ctrl.Add(@__field48);
            @__field52 = this.@__BuildControl__control52();
            @__ctrl.Add(@__field52);
            @__field59 = this.@__BuildControl__control59();
            @__ctrl.Add(@__field59);
            @__field62 = this.@__BuildControl__control62();
            @__ctrl.Add(@__field62);
            @__field65 = this.@__BuildControl__control65();
            @__ctrl.Add(@__field65);
        }
        
        /// <summary>
        /// Main list grid of type MyGridView.GridView, stored in the inherited GridView1 field. It
        /// finds its data source through the ID string ObjectDataSource1 when it binds, so renaming
        /// the data source control requires changing that string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private MyGridView.GridView @__BuildControlGridView1() {
            MyGridView.GridView @__ctrl;
            @__ctrl = new MyGridView.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "GridView1";
            @__ctrl.AutoGenerateColumns = false;
            // EMAIL_ID is the only data key; DeleteEmail receives it as its EMAIL_ID parameter
            // when a row is deleted.
            @__ctrl.DataKeyNames = new string[] {
                    "EMAIL_ID"};
            // Needed for the footer template of the select column, which holds LabelTotal, to
            // render.
            @__ctrl.ShowFooter = true;
            @__ctrl.DataSourceID = "ObjectDataSource1";
            // ObjectDataSource1 sets no paging or sort parameter names, so GetEmails returns all
            // rows and the grid pages them itself. Sorting through the data source then works only
            // if GetEmails returns a DataSet, DataTable or DataView; other results cannot be
            // sorted by it.
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            // Columns are added before the handlers are attached; the grid binds later in the life
            // cycle.
            this.@__BuildControl__control10(@__ctrl.Columns);
            // RowCommand receives every command raised inside a row, including Expand and Delete.
            @__ctrl.RowCommand += new System.Web.UI.WebControls.GridViewCommandEventHandler(this.GridView1_RowCommand);
            // RowDataBound runs only when rows are bound to data, so values read from the data
            // item are available here but not on a postback that rebuilds rows from view state.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            // RowCreated runs for each row on every request, including postbacks whose rows are
            // rebuilt from view state, which makes it the event where per-row controls are
            // recreated.
            @__ctrl.RowCreated += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowCreated);
            // Sorting runs before the data source sorts, receiving the clicked column's
            // SortExpression, and the handler can change or cancel the sort.
            @__ctrl.Sorting += new System.Web.UI.WebControls.GridViewSortEventHandler(this.GridView1_Sorting);
            return @__ctrl;
        }
        
        /// <summary>
        /// Content template of the update panel: the main grid between two newline literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            MyGridView.GridView @__control10 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__control10);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Update panel around the main grid. In Conditional mode it re-renders during an async
        /// postback only when a control inside it posts back (children act as triggers by default)
        /// or code calls Update().
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdatePanel @__BuildControlOuterUpdatePanel() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.OuterUpdatePanel = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The template is stored now and instantiated later by the panel; the grid is created
            // at that point, not here.
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9));
            @__ctrl.ID = "OuterUpdatePanel";
            @__ctrl.UpdateMode = global::System.Web.UI.UpdatePanelUpdateMode.Conditional;
            return @__ctrl;
        }
        
        /// <summary>
        /// Image ProgressImage, the progress indicator shown inside the progress template.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Image @__BuildControl__control118() {
            global::System.Web.UI.WebControls.Image @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Image();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "ProgressImage";
            @__ctrl.ImageUrl = "~/images/ProgressIndicator.gif";
            return @__ctrl;
        }
        
        /// <summary>
        /// Progress template builder holding only the indicator image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control117(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Image @__control118 = this.@__BuildControl__control118();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__control118);
        }
        
        /// <summary>
        /// UpdateProgress with no AssociatedUpdatePanelID, so it appears during async postbacks
        /// from any UpdatePanel on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdateProgress @__BuildControlUpdateProgress1() {
            global::System.Web.UI.UpdateProgress @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdateProgress();
            this.UpdateProgress1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ProgressTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control117));
            @__ctrl.ID = "UpdateProgress1";
            // DisplayAfter is in milliseconds: 1 shows the indicator almost at once, instead of
            // the 500 ms default.
            @__ctrl.DisplayAfter = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Insert button with text and tooltip from resource key Insert; its click goes to
        /// Button_Insert_Click. It sits outside the update panel.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Insert() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Insert = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_Insert";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_Insert_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Delete Selected button; the resource key "Delete Selected" contains a space and must
        /// match the resource entry exactly. Clicks go to Button_Delete_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_Delete";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption of the collapsible header, bold dark red (RGB 129, 0, 0) with theming off so the
        /// skin cannot change its colour; text from resource key Update.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelUpdate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelUpdate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.EnableTheming = false;
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = global::System.Drawing.Color.FromArgb(((int)(((byte)(129)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            @__ctrl.ID = "LabelUpdate";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Image inside the collapsible header. Its ImageUrl is only the starting picture; the
        /// extender switches it between expand.gif and collapse.gif as the panel opens and closes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControlImageExpandCollapse() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageExpandCollapse = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "ImageExpandCollapse";
            @__ctrl.ImageUrl = "~/images/expand.gif";
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header panel PanelUpdate0, holding the caption and the toggle image. The extender uses
        /// it as both the expand and the collapse trigger.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Panel @__BuildControlPanelUpdate0() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.PanelUpdate0 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "PanelUpdate0";
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n"));
            global::System.Web.UI.WebControls.Label @__control119 = this.@__BuildControlLabelUpdate();
            @__parser.AddParsedSubObject(@__control119);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            global::System.Web.UI.WebControls.ImageButton @__control120 = this.@__BuildControlImageExpandCollapse();
            @__parser.AddParsedSubObject(@__control120);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Merge button inside the collapsible body, text from resource key Merge, click handled by
        /// Button_Merge_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Merge() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Merge = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_Merge";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Merge"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_Merge_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Close2 button inside the collapsible body, click handled by Button_Close2_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Close2() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Close2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_Close2";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Close2"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_Close2_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption placed before the administrator list, text from resource key Assigned_To.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelAssignedTo() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelAssignedTo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "LabelAssignedTo";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Assigned_To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Administrator drop-down with no items and no data source here, so it stays empty until
        /// code fills it; with no items its SelectedValue is an empty string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlAdminList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.AdminList = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "AdminList";
            return @__ctrl;
        }
        
        /// <summary>
        /// OK button that follows the administrator list; its click goes to Button_AssignTo_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_AssignTo() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_AssignTo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_AssignTo";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OK"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_AssignTo_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Move-to-archive button, hidden from the start, so it neither renders nor can be clicked
        /// until code sets Visible to true.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_ToArchive() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_ToArchive = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_ToArchive";
            @__ctrl.Visible = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ToArchive"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ToolTip_ToArchive"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_ToArchive_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Restore-from-archive button, also hidden from the start, with text and tooltip from
        /// their own resource keys.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_FromArchive() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_FromArchive = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_FromArchive";
            @__ctrl.Visible = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "FromArchive"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ToolTip_FromArchive"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_FromArchive_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Collapsible body PanelUpdate with a 1px solid grey border (RGB 170, 170, 170) and a
        /// light grey background (RGB 240, 240, 240). Its zero height matches the extender's
        /// collapsed starting state, and the extender resizes it when it expands.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Panel @__BuildControlPanelUpdate() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.PanelUpdate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "PanelUpdate";
            @__ctrl.BorderWidth = new global::System.Web.UI.WebControls.Unit(1D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BorderStyle = global::System.Web.UI.WebControls.BorderStyle.Solid;
            @__ctrl.BorderColor = global::System.Drawing.Color.FromArgb(((int)(((byte)(170)))), ((int)(((byte)(170)))), ((int)(((byte)(170)))));
            @__ctrl.BackColor = global::System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(240)))), ((int)(((byte)(240)))));
            @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(0D, global::System.Web.UI.WebControls.UnitType.Pixel);
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Children are added in display order: Merge, Close2, assigned-to caption,
            // administrator list, OK, then the two archive buttons.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__control121 = this.@__BuildControlButton_Merge();
            @__parser.AddParsedSubObject(@__control121);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__control122 = this.@__BuildControlButton_Close2();
            @__parser.AddParsedSubObject(@__control122);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Label @__control123 = this.@__BuildControlLabelAssignedTo();
            @__parser.AddParsedSubObject(@__control123);
            // A non-breaking space separates the assigned-to caption from the drop-down; the OK
            // button follows the list with no space in between.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__control124 = this.@__BuildControlAdminList();
            @__parser.AddParsedSubObject(@__control124);
            global::System.Web.UI.WebControls.Button @__control125 = this.@__BuildControlButton_AssignTo();
            @__parser.AddParsedSubObject(@__control125);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__control126 = this.@__BuildControlButton_ToArchive();
            @__parser.AddParsedSubObject(@__control126);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__control127 = this.@__BuildControlButton_FromArchive();
            @__parser.AddParsedSubObject(@__control127);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Collapse extender tying header PanelUpdate0 to body PanelUpdate. The target, trigger and
        /// image IDs are plain strings resolved when the extender renders, so renaming PanelUpdate,
        /// PanelUpdate0 or ImageExpandCollapse requires changing them here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.CollapsiblePanelExtender @__BuildControlCollapsiblePanelExtender1() {
            global::AjaxControlToolkit.CollapsiblePanelExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CollapsiblePanelExtender();
            this.CollapsiblePanelExtender1 = @__ctrl;
            ((global::System.Web.UI.Control)(@__ctrl)).TemplateControl = this;
            ((global::System.Web.UI.Control)(@__ctrl)).ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            ((global::System.Web.UI.Control)(@__ctrl)).ID = "CollapsiblePanelExtender1";
            ((global::System.Web.UI.ExtenderControl)(@__ctrl)).TargetControlID = "PanelUpdate";
            // Using the same control as both expand and collapse trigger makes each header click
            // toggle the panel.
            @__ctrl.ExpandControlID = "PanelUpdate0";
            @__ctrl.CollapseControlID = "PanelUpdate0";
            // Starts collapsed, which matches the body panel's zero height and the expand.gif
            // starting image.
            @__ctrl.Collapsed = true;
            @__ctrl.ImageControlID = "ImageExpandCollapse";
            // Picture shown while the panel is open; CollapsedImage below is shown while it is
            // closed.
            @__ctrl.ExpandedImage = "~/images/collapse.gif";
            @__ctrl.CollapsedImage = "~/images/expand.gif";
            // Clicks on the trigger only toggle the panel on the client and do not post the page
            // back.
            @__ctrl.SuppressPostBack = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the content for ContentPlaceHolder1 in rendering order: header, columns and
        /// filter controls, message label, data source, grid panel, progress indicator, Insert and
        /// Delete Selected buttons, then the collapsible header, its body and the extender. The
        /// extender is added after both panels it refers to.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.UserControl @__control128 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__control128);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            global::System.Web.UI.UserControl @__control129 = this.@__BuildControlListColumns1();
            @__parser.AddParsedSubObject(@__control129);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.UserControl @__control130 = this.@__BuildControlListFilter();
            @__parser.AddParsedSubObject(@__control130);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            global::System.Web.UI.WebControls.Label @__control131 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__control131);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            // The data source is added before the update panel that holds GridView1, and both
            // share the same naming container, so the grid's lookup by ID finds it.
            global::System.Web.UI.WebControls.ObjectDataSource @__control132 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__control132);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n"));
            global::System.Web.UI.UpdatePanel @__control133 = this.@__BuildControlOuterUpdatePanel();
            @__parser.AddParsedSubObject(@__control133);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            global::System.Web.UI.UpdateProgress @__control134 = this.@__BuildControlUpdateProgress1();
            @__parser.AddParsedSubObject(@__control134);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n<br />\r\n  "));
            global::System.Web.UI.WebControls.Button @__control135 = this.@__BuildControlButton_Insert();
            @__parser.AddParsedSubObject(@__control135);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Button @__control136 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__control136);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n<br />\r\n"));
            global::System.Web.UI.WebControls.Panel @__control137 = this.@__BuildControlPanelUpdate0();
            @__parser.AddParsedSubObject(@__control137);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n<div style=\"margin: 2pt 0pt;\">\r\n"));
            global::System.Web.UI.WebControls.Panel @__control138 = this.@__BuildControlPanelUpdate();
            @__parser.AddParsedSubObject(@__control138);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n</div>\r\n"));
            global::AjaxControlToolkit.CollapsiblePanelExtender @__control139 = this.@__BuildControlCollapsiblePanelExtender1();
            @__parser.AddParsedSubObject(@__control139);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        /// <summary>
        /// Applies the page settings and registers the content template. The page itself then gets
        /// only a newline literal, since all visible markup lives in the content template placed by
        /// the master page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.emaillist_aspx @__ctrl) {
            // Master page and theme are assigned here, during FrameworkInitialize, because both
            // may only be set at or before PreInit.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = global::System.Web.UI.ViewStateEncryptionMode.Never;
            // InitializeCulture runs before any template builder, so every GetGlobalResourceObject
            // call in the builders and every culture-based Convert.ToString in the binding
            // handlers uses the culture it selects.
            this.InitializeCulture();
            // The name must match a ContentPlaceHolder in Navigation.master; the builder runs when
            // the master instantiates that placeholder, not at this point.
            this.AddContentTemplate("ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Runs in a fixed order: base setup, then the shared string resource pointer, then the
        /// control tree, then the cached file dependencies. The tree is built with the statics the
        /// constructor filled.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.emaillist_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.emaillist_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed value for this page type. ASP.NET uses it when it checks posted view
        /// state, so it must be the same for the request that renders the page and the postback
        /// that returns it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -958438482;
        }
        
        /// <summary>
        /// Hands the request to Page.ProcessRequest, which runs the whole page life cycle,
        /// including FrameworkInitialize above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
