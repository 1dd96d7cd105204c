/*
 * Builds, for each request, the control tree of a report page that lists add-in uninstall records
 * inside the master page's ContentPlaceHolder1, with warning 1591 for undocumented public members
 * turned off around it. FrameworkInitialize calls __BuildControlTree, which registers
 * __BuildControlContent1 as the content template. That method adds a label, two auto-postback
 * drop-down lists, an ObjectDataSource, a GridView and a delete-selected button in render order.
 * The lists feed the data source's select parameters, the grid binds through the data source by
 * ID, and DataBinding handlers fill each row's template controls. Two static fields hold the file
 * dependency list that the first constructor builds and every instance attaches.
 */
#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// addins_uninstall_report_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class addins_uninstall_report_aspx : global::AddIns_Uninstall_Report, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Set once per AppDomain by the first instance; later instances reuse the shared
        /// dependency list instead of rebuilding it.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the wrapped file list shared by every instance; it is filled in the constructor
        /// and attached to each page in FrameworkInitialize.
        /// </summary>
        private static object @__fileDependencies;

        /// <summary>
        /// Runs once per request, because each request gets a new page instance. It sets the
        /// app-relative path before anything can read it, then builds the shared dependency list
        /// only if no earlier instance has done so.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public addins_uninstall_report_aspx() {
            // Local to the constructor and filled only inside the first-time branch; once the
            // static list exists, later instances leave it unassigned.
            string[] dependencies;
            // The page's template directory comes from this path, so relative URLs such as the
            // delete image path and the resource lookups made by child controls resolve against
            // "~/AddIns/Uninstall/".
            this.AppRelativeVirtualPath = "~/AddIns/Uninstall/Report.aspx";
            // The check and the two writes below are not locked, so two first requests may both
            // build the list; each build gives an equal list, so the last write wins without harm.
            if ((global::ASP.addins_uninstall_report_aspx.@__initialized == false)) {
                // Any change to one of these four files, the page, its master page and both code
                // files, invalidates the compiled page.
                dependencies = new string[4];
                // Entries are app-relative paths resolved against the application root. Adding a
                // file that the page includes means adding an entry here and growing the array to
                // match.
                dependencies[0] = "~/AddIns/Uninstall/Report.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/AddIns/Uninstall/Report.aspx.cs";
                // The list is converted once into the form that AddWrappedFileDependencies
                // expects. It is kept as a plain object because it is only passed back to the
                // framework, never read here.
                global::ASP.addins_uninstall_report_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // From here on later constructors skip the block, and FrameworkInitialize on every
                // instance hands over the same stored list.
                global::ASP.addins_uninstall_report_aspx.@__initialized = true;
            }
            this.Server.ScriptTimeout = 30000000;
        }

        /// <summary>
        /// Each builder creates one control, stores it in the matching base-class field where there
        /// is one, sets its markup properties in order and returns it. The caller then adds it to
        /// the tree.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel12() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            // Storing the control in the field lets the code file reach it by name. The field
            // stays null until the content template runs.
            this.Label12 = @__ctrl;
            // Ties the control to this page, so its resource lookups and relative URLs resolve
            // against this page's directory.
            @__ctrl.TemplateControl = this;
            // Applies the "Basic" theme's stylesheet skin first, so any property set on the lines
            // after it overrides the skin value.
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Label12";
            // The label text comes from the global "Resource" file and follows the current
            // culture, so it is read only after InitializeCulture has run in the tree builder.
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnit"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the organisation unit list. No items are added here, so the list starts empty
        /// unless other code fills it. While it is empty, the control parameter falls back to its
        /// default of 0.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlOrgUnitList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.OrgUnitList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // This ID is what the nOrgUnitID control parameter names in ControlID. Renaming it
            // without changing the parameter makes the select fail to find the control.
            @__ctrl.ID = "OrgUnitList";
            // Each change of unit posts back, and the data source reads the new SelectedValue as
            // nOrgUnitID, so the grid refreshes without a separate button.
            @__ctrl.AutoPostBack = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// The three list item builders differ only in value and text. Their call order in
        /// __BuildControl__control2 sets the display order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control3() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            // These values reach the select method as nStatus: "1" answered, "0" unanswered, "2"
            // all. The select method depends on these numbers, so change them only together with
            // it.
            @__ctrl.Value = "1";
            // The item texts are fixed English words and are not taken from the resource file,
            // unlike the label and the grid headers.
            @__ctrl.Text = "Answered";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control4() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "0";
            // Second in the list. It is chosen only when the user picks it, since the first item
            // is the one selected by default.
            @__ctrl.Text = "Unanswered";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem @__BuildControl__control5() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "2";
            // Third and last item, which widens the report to every entry whatever its status.
            @__ctrl.Text = "All";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the Status list's own Items collection, so the items belong to that control and
        /// are kept in its view state across postbacks.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(global::System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            // The first item added is what a DropDownList selects when nothing is chosen. On the
            // first load SelectedValue is therefore "1" and nStatus is 1 without any user action.
            global::System.Web.UI.WebControls.ListItem @__ctrl1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__ctrl1);

            global::System.Web.UI.WebControls.ListItem @__ctrl2 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl2);

            global::System.Web.UI.WebControls.ListItem @__ctrl3 = this.@__BuildControl__control5();
            @__ctrl.Add(@__ctrl3);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlStatus() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.Status = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // The nStatus control parameter finds this list through this ID, so the two must
            // change together.
            @__ctrl.ID = "Status";
            // Like the unit list, each change posts back and reselects with the new status.
            @__ctrl.AutoPostBack = true;
            // Items are added after the other properties are set; adding them in this builder
            // means they are recreated on each request before view state is restored.
            this.@__BuildControl__control2(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// This parameter reads the unit list at select time, not when it is built. Each postback
        /// therefore passes the value the user just picked.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ControlParameter @__BuildControl__control7() {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ControlParameter();
            @__ctrl.ControlID = "OrgUnitList";
            // Used when the unit list has no selected value, for example before it is filled, so
            // the select method gets 0 rather than an empty value that cannot convert to Int32.
            @__ctrl.DefaultValue = "0";
            @__ctrl.Name = "nOrgUnitID";
            // PropertyName is read by reflection on the named control, so it must stay a public
            // property of DropDownList.
            @__ctrl.PropertyName = "SelectedValue";
            // The selected string is converted to Int32 before the call, so a value of "7" reaches
            // the select method as 7. A value that is not a whole number makes the conversion fail
            // when the select runs.
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Reads the Status list the same way. Because that list always has items and one is always
        /// selected, its default value is reached only if the items are removed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ControlParameter @__BuildControl__control8() {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ControlParameter();
            @__ctrl.ControlID = "Status";
            // With no selection the report opens on answered entries, value "1", which is also the
            // first item of the status list.
            @__ctrl.DefaultValue = "1";
            @__ctrl.Name = "nStatus";
            @__ctrl.PropertyName = "SelectedValue";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills SelectParameters with the unit and status parameters. The data source passes them
        /// by name, so their order here does not matter.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl1 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl1);

            global::System.Web.UI.WebControls.ControlParameter @__ctrl2 = this.@__BuildControl__control8();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// A plain Parameter with no default. On a row delete its value is replaced by the row's
        /// key from the grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter @__BuildControl__control10() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();
            // It gets its value from the grid's DataKeyNames on a row delete. The name must match
            // both the key field and the parameter of DeleteUninstall, or the delete call cannot
            // be matched.
            @__ctrl.Name = "UNINSTALL_ID";
            // The key is converted to Int32, so DeleteUninstall must take an int parameter under
            // this name.
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.Parameter @__ctrl1 = this.@__BuildControl__control10();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Builds the data source the grid binds to. It holds no data itself and calls the named
        /// methods on each select or delete.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            // The field lets the code file reach the data source, for example to call its Delete
            // or Select methods directly.
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The grid points at this ID through DataSourceID, and both controls sit in the same
            // content container, so the names must match exactly.
            @__ctrl.ID = "ObjectDataSource1";
            // No SortParameterName or paging is set on the data source, so the grid's sorting
            // works only when GetUninstall returns a DataTable, DataView or DataSet that the data
            // source can sort itself. Paging then happens in memory over the whole result.
            @__ctrl.SelectMethod = "GetUninstall";
            // Select and delete are resolved by name on this type at run time, so renaming
            // GetUninstall or DeleteUninstall, or their parameters, fails only when the page runs.
            @__ctrl.TypeName = "GLOBAL";
            // Called when the grid raises a row delete. After a delete the grid rebinds, so the
            // row list is reselected with the current filters.
            @__ctrl.DeleteMethod = "DeleteUninstall";
            // Select takes nOrgUnitID and nStatus and delete takes UNINSTALL_ID. ObjectDataSource
            // matches methods by these parameter names and their count.
            this.@__BuildControl__control6(@__ctrl.SelectParameters);
            this.@__BuildControl__control9(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control14() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // Every row gets its own button with this ID, which stays unique because each grid row
            // is its own naming container.
            @__ctrl.ID = "ID_DELETE";
            // This path is resolved against the page's directory "~/AddIns/Uninstall/", so two
            // levels up gives "~/images/delete.gif". Moving the page to another folder depth
            // breaks the image.
            @__ctrl.ImageUrl = "../../images/delete.gif";
            // The command name "Delete" makes the grid delete the row through the data source's
            // DeleteMethod, passing the row's UNINSTALL_ID key. No code-behind handler is needed.
            @__ctrl.CommandName = "Delete";
            // The alternate text comes from the "Delete" resource and follows the current culture,
            // as do the headers.
            @__ctrl.AlternateText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            // The resource text is sent to the browser as the click script, so it must be
            // JavaScript that returns false when the user cancels for the delete to stop before
            // posting back.
            @__ctrl.OnClientClick = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds one row's content for the delete column. The whitespace literals around the
        /// button only space the HTML output.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control13(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.ImageButton @__ctrl1 = this.@__BuildControl__control14();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
        }

        /// <summary>
        /// Defines the first grid column, which holds the per-row delete button.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control12() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            // The template is instantiated once per data row. The null second argument means this
            // column gives back no two-way bound values.
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control13), null);
            // The delete column has no header text, only the row buttons.
            @__ctrl.ShowHeader = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// The literal is sized for one static and one data-bound segment. Only data-bound segment
        /// 0 is filled, so the cell shows just the bound value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control17() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            // The handler runs each time the owning row is data-bound, which happens once per
            // record after each select.
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control17);
            return @__ctrl;
        }

        /// <summary>
        /// BindingContainer is the grid row, and its DataItem is the record that GetUninstall
        /// returned for that row. DataBinder.Eval looks the field up by name, so a renamed column
        /// makes this call throw while the grid binds.
        /// </summary>
        public void @__DataBind__control17(object sender, global::System.EventArgs e) {
            // Convert.ToString with the current culture turns a DateTime into that culture's
            // general date and time pattern, so the same record shows differently per user
            // culture.
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // Every bound value is HTML-encoded before output, because these fields come from
            // users who removed the add-in. Null converts to an empty cell.
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_DATE"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control17();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Date column. Its header is a link that sorts the grid because AllowSorting is on and a
        /// SortExpression is set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control15() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16), null);
            // The sort expression must be a column of the rows GetUninstall returns; clicking the
            // header sorts by it.
            @__ctrl.SortExpression = "UNINSTALL_DATE";
            // The header text is read from the "Date" resource while the column is built, after
            // InitializeCulture has chosen the culture.
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control20() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control20);
            return @__ctrl;
        }

        /// <summary>
        /// Same pattern as the date cell, reading the UNINSTALL_IP field of the row's record.
        /// </summary>
        public void @__DataBind__control20(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // The encoding step turns any angle brackets or ampersands in the value into entities
            // before the text is written.
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_IP"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control19(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control20();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// IP column, built like the other text columns except that its header is a fixed string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control18() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control19), null);
            // Unlike the other headers this text is fixed and not taken from the resource file, so
            // it does not change with culture.
            @__ctrl.HeaderText = "IP";
            // Sorting uses the field's own type from the select result. If that field is a string,
            // addresses sort as text and not by number.
            @__ctrl.SortExpression = "UNINSTALL_IP";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control23() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control23);
            return @__ctrl;
        }

        /// <summary>
        /// Reads UNINSTALL_HOSTNAME for the row and writes it encoded into the cell. A missing
        /// value turns into an empty string.
        /// </summary>
        public void @__DataBind__control23(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_HOSTNAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control22(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control23();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control21() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control22), null);
            // Also a fixed header like "IP", so it stays in English whatever the culture.
            @__ctrl.HeaderText = "Hostname";
            @__ctrl.SortExpression = "UNINSTALL_HOSTNAME";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control26() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control26);
            return @__ctrl;
        }

        /// <summary>
        /// Reads UNINSTALL_VERSION for the row. The value is shown as text exactly as
        /// Convert.ToString formats it.
        /// </summary>
        public void @__DataBind__control26(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_VERSION"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control25(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control26();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control24() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control25), null);
            // Sorting by this column orders by the field's own type. A version held as text sorts
            // character by character, for example placing "10" before "9".
            @__ctrl.SortExpression = "UNINSTALL_VERSION";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Version"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control29() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control29);
            return @__ctrl;
        }

        /// <summary>
        /// Reads UNINSTALL_LANGUAGE for the row and writes it encoded.
        /// </summary>
        public void @__DataBind__control29(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_LANGUAGE"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control28(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control29();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control27() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control28), null);
            @__ctrl.SortExpression = "UNINSTALL_LANGUAGE";
            // The header uses the "Language" resource key. If that key is missing, the lookup
            // result converts to an empty header.
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Language"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control32() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control32);
            return @__ctrl;
        }

        /// <summary>
        /// Reads UNINSTALL_EMAIL for the row. The address is written as encoded text, not as a mail
        /// link.
        /// </summary>
        public void @__DataBind__control32(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_EMAIL"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control31(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control32();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control30() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control31), null);
            // Clicking this header sorts the rows by the address text.
            @__ctrl.SortExpression = "UNINSTALL_EMAIL";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control35() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control35);
            return @__ctrl;
        }

        /// <summary>
        /// Reads UNINSTALL_NOTE, the longest free-text field. The cell grows to fit it because the
        /// grid sets no column widths.
        /// </summary>
        public void @__DataBind__control35(object sender, global::System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // The comment is free text from the user and is shown encoded, so markup in it shows
            // as plain text.
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_NOTE"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control34(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control35();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control33() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control34), null);
            @__ctrl.SortExpression = "UNINSTALL_NOTE";
            // The header uses the "Comment" resource key, although the field it shows is
            // UNINSTALL_NOTE.
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Comment"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds one row's first reason box. The three reason boxes differ only in ID, the bit
        /// they test and their header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control38() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // Repeats in every row, which is allowed because each grid row is its own naming
            // container.
            @__ctrl.ID = "chkWhy1";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control38);
            return @__ctrl;
        }

        /// <summary>
        /// UNINSTALL_WHY is read twice, once for the DBNull test and once for the value. A DBNull
        /// value gives 0 and leaves all three boxes unchecked.
        /// </summary>
        public void @__DataBinding__control38(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl = ((global::System.Web.UI.WebControls.CheckBox)(sender));
            // Convert.ToBoolean turns any nonzero mask result into true. For a value of 5, 5 & 1 =
            // 1 gives a checked box, and a value of 4 gives 4 & 1 = 0 and an unchecked box.
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // UNINSTALL_WHY is a bit set of reasons; this box shows bit 1. For a value of 5 (1 +
            // 4) reasons 1 and 3 are checked and reason 2 is not.
            @__ctrl.Checked = global::System.Convert.ToBoolean(((global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY") != System.DBNull.Value) ? ((global::System.Convert.ToInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY")) & 1)) : (0)));
        }
        
        /// <summary>
        /// Wraps the first reason box in the same whitespace literals as the delete button column.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control37(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control38();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control36() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control37), null);
            // All three reason columns sort by the same whole field, so sorting by any of them
            // orders rows by the combined number, not by that single reason.
            @__ctrl.SortExpression = "UNINSTALL_WHY";
            // Each reason column takes its header from its own resource key, Why1 to Why3,
            // matching bits 1, 2 and 4.
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "AddIn_Uninstall_Why1"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control41() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "chkWhy2";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control41);
            return @__ctrl;
        }

        /// <summary>
        /// Same test as the first reason box with mask 2. A value of 1 gives 1 &amp; 2 = 0 and
        /// leaves the box unchecked.
        /// </summary>
        public void @__DataBinding__control41(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl = ((global::System.Web.UI.WebControls.CheckBox)(sender));
            // A DBNull field takes the 0 branch, so the cast to Int32 is never tried on a null
            // value.
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // Same bit set as the first reason box; this one tests bit 2. For a value of 6 (2 + 4)
            // it is checked.
            @__ctrl.Checked = global::System.Convert.ToBoolean(((global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY") != System.DBNull.Value) ? ((global::System.Convert.ToInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY")) & 2)) : (0)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control40(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control41();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control39() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control40), null);
            // Sorting this column uses the whole reason number, so rows with 2, 3, 6 and 7 do not
            // group together.
            @__ctrl.SortExpression = "UNINSTALL_WHY";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "AddIn_Uninstall_Why2"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control44() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "chkWhy3";
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBinding__control44);
            return @__ctrl;
        }

        /// <summary>
        /// Tests mask 4. For a value of 4 or more with that bit set, such as 5, 6 or 7, the box is
        /// checked.
        /// </summary>
        public void @__DataBinding__control44(object sender, global::System.EventArgs e) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl = ((global::System.Web.UI.WebControls.CheckBox)(sender));
            global::System.Web.UI.IDataItemContainer Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // Tests bit 4, the third reason. For a value of 3 (1 + 2) it stays unchecked.
            @__ctrl.Checked = global::System.Convert.ToBoolean(((global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY") != System.DBNull.Value) ? ((global::System.Convert.ToInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "UNINSTALL_WHY")) & 4)) : (0)));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control43(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control44();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control42() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control43), null);
            // Shares the reason field's sort expression with the other two reason columns.
            @__ctrl.SortExpression = "UNINSTALL_WHY";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "AddIn_Uninstall_Why3"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the per-row select box that the delete-selected button works with.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control47() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            // The delete-selected handler in the code file looks this box up by this ID in each
            // row, so the ID must not change without changing that lookup.
            @__ctrl.ID = "chkSelect";
            // The tooltip uses the same "Select" resource as the column header.
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            // This box is not data bound; its state comes only from the user's click and from view
            // state across the postback.
            return @__ctrl;
        }
        
        /// <summary>
        /// Unlike the other checkbox templates, no whitespace literals surround the box, so the
        /// cell holds only the checkbox.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control46(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control47();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control45() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control46), null);
            // No SortExpression is set here, so this header is plain text and does not sort.
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the twelve columns left to right in this order: delete, date, IP, hostname,
        /// version, language, email, comment, three reasons and select. Moving a call here moves
        /// that column in the grid.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control11(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.TemplateField @__ctrl1 = this.@__BuildControl__control12();
            @__ctrl.Add(@__ctrl1);

            global::System.Web.UI.WebControls.TemplateField @__ctrl2 = this.@__BuildControl__control15();
            @__ctrl.Add(@__ctrl2);

            global::System.Web.UI.WebControls.TemplateField @__ctrl3 = this.@__BuildControl__control18();
            @__ctrl.Add(@__ctrl3);

            global::System.Web.UI.WebControls.TemplateField @__ctrl4 = this.@__BuildControl__control21();
            @__ctrl.Add(@__ctrl4);

            global::System.Web.UI.WebControls.TemplateField @__ctrl5 = this.@__BuildControl__control24();
            @__ctrl.Add(@__ctrl5);

            global::System.Web.UI.WebControls.TemplateField @__ctrl6 = this.@__BuildControl__control27();
            @__ctrl.Add(@__ctrl6);

            global::System.Web.UI.WebControls.TemplateField @__ctrl7 = this.@__BuildControl__control30();
            @__ctrl.Add(@__ctrl7);

            global::System.Web.UI.WebControls.TemplateField @__ctrl8 = this.@__BuildControl__control33();
            @__ctrl.Add(@__ctrl8);

            global::System.Web.UI.WebControls.TemplateField @__ctrl9 = this.@__BuildControl__control36();
            @__ctrl.Add(@__ctrl9);

            global::System.Web.UI.WebControls.TemplateField @__ctrl10 = this.@__BuildControl__control39();
            @__ctrl.Add(@__ctrl10);

            global::System.Web.UI.WebControls.TemplateField @__ctrl11 = this.@__BuildControl__control42();
            @__ctrl.Add(@__ctrl11);

            global::System.Web.UI.WebControls.TemplateField @__ctrl12 = this.@__BuildControl__control45();
            @__ctrl.Add(@__ctrl12);
        }
        
        /// <summary>
        /// Builds the report grid. It has no column of its own and shows only the template fields
        /// added below.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.EnableTheming = false;
            // Grid lines and the one-pixel border are set after the stylesheet skin call, so they
            // win over any skin values for these two properties.
            @__ctrl.GridLines = global::System.Web.UI.WebControls.GridLines.Both;
            @__ctrl.BorderWidth = new global::System.Web.UI.WebControls.Unit(1D, global::System.Web.UI.WebControls.UnitType.Pixel);
            // With paging on and a page size of 10000, all rows show on one page unless there are
            // more than 10000; past that a pager appears.
            @__ctrl.PageSize = 10000;
            @__ctrl.ID = "GridView1";
            // Turned off so the grid shows only the template columns, not one column per field of
            // the returned records.
            @__ctrl.AutoGenerateColumns = false;
            // The row key feeds UNINSTALL_ID for single deletes and lets code read each row's ID
            // from DataKeys when deleting selected rows.
            @__ctrl.DataKeyNames = new string[] {
                    "UNINSTALL_ID"};
            // The footer row is shown but no column sets footer content, so it renders as an empty
            // row.
            @__ctrl.ShowFooter = true;
            // Binding goes through the data source by ID, so the grid selects on first load and
            // again after each filter or sort postback without an explicit DataBind call.
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.AllowPaging = true;
            // A header click posts back with that column's SortExpression. Clicking the same
            // header again flips the sort direction, and the data source then reselects with the
            // current filters.
            @__ctrl.AllowSorting = true;
            // The columns are added after the other grid properties, to the grid's own Columns
            // collection.
            this.@__BuildControl__control11(@__ctrl.Columns);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the button below the grid. Its field lets the code file reach it, and its click
        /// is handled in the code file.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(((global::System.Web.UI.Page)(this)));
            @__ctrl.ID = "Button_Delete";
            // The resource key contains a space, "Delete Selected", and is used for both the text
            // and the tooltip.
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), global::System.Globalization.CultureInfo.CurrentCulture);
            // Button_Delete_Click lives in the code file and deletes the rows whose select box is
            // checked.
            @__ctrl.Click += new global::System.EventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the content for ContentPlaceHolder1. The order of AddParsedSubObject calls is the
        /// render order: label, unit list, status list, data source, grid and button.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace literals only shape the HTML source and do not change the layout.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabel12();
            @__parser.AddParsedSubObject(@__ctrl1);
            // The literal spaces keep the label and both lists on one line.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__ctrl2 = this.@__BuildControlOrgUnitList();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__ctrl3 = this.@__BuildControlStatus();
            @__parser.AddParsedSubObject(@__ctrl3);
            // Three line breaks separate the filter row from the grid.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n  <br />\r\n  <br />\r\n  "));
            // The data source is placed before the grid; the grid finds it by ID in the same
            // naming container.
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl4 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.GridView @__ctrl5 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl5);
            // One line break keeps the delete-selected button just under the grid.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Button @__ctrl6 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Sets page-level options, then registers the content template. The controls themselves
        /// are built later, when the master page instantiates that template.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(addins_uninstall_report_aspx @__ctrl) {
            // The master page must contain a ContentPlaceHolder1 placeholder, or building this
            // content fails.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            // The "Basic" theme must exist in the application's theme folders, or loading the page
            // fails. The stylesheet skin calls in the builders read from it.
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = global::System.Web.UI.ViewStateEncryptionMode.Never;
            // Called before the content template is added, so all resource lookups in the built
            // controls use the culture set here.
            this.InitializeCulture();
            // Controls are built from this template only when the master page instantiates it, so
            // fields like GridView1 are set from that point on, not during this call.
            this.AddContentTemplate("ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            // The page itself gets only a newline literal. All visible output comes from the
            // master page and the content template.
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// ASP.NET calls this early in the page life cycle, before Init. The control tree and file
        /// dependencies are therefore in place before any events run.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            // The base setup must run first; the control tree and dependencies are added to it.
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            // Attaches the shared dependency list so edits to the page, its master or their code
            // files recompile the page.
            this.AddWrappedFileDependencies(global::ASP.addins_uninstall_report_aspx.@__fileDependencies);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            // A fixed hash of the page type, checked when view state from a postback is loaded.
            return -1879903683;
        }
        
        /// <summary>
        /// Runs the full page life cycle for the request through the base Page implementation,
        /// which is how the page serves as an IHttpHandler.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
#pragma warning restore 1591
