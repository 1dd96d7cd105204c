/*
 * Builds the control tree for the ReportKP2.aspx page on each request. The constructor stores the
 * page's file-dependency list in static fields, and the first instance that finds the flag unset
 * fills them. FrameworkInitialize then runs __BuildControlTree, which sets the page settings and
 * registers __BuildControlContent1 as the content for ContentPlaceHolder1 of Navigation.master.
 * That content adds a header control, two lists, OK and Export buttons, an ObjectDataSource
 * calling GLOBAL.KP_GetAktivumUsers, and a GridView bound to it. Each of the grid's seven template
 * columns builds one literal whose DataBinding handler copies one field of the current row into
 * the cell.
 */
namespace ASP {
    using System;
    using System.Globalization;
    using System.Resources;
    using System.Web;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;

    
    /// <summary>
    /// Trida reportkp2_aspx.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class reportkp2_aspx : ReportKP2, global::System.Web.IHttpHandler {

        /// <summary>
        /// Static flag shared by every instance of the page type. It stays false until a
        /// constructor has filled __fileDependencies, so later instances skip rebuilding the list.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Wrapped dependency list shared by all instances. FrameworkInitialize hands it to
        /// AddWrappedFileDependencies on every instance, so the constructor must have filled it
        /// first; since construction always precedes FrameworkInitialize, that order holds.
        /// </summary>
        private static object @__fileDependencies;

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public reportkp2_aspx() {
            string[] dependencies;
            // The app-relative path is set before anything else so that later ~/ paths, including
            // the dependency list, resolve against the application root.
            this.AppRelativeVirtualPath = "~/ReportKP2.aspx";
            // The flag is tested and set without a lock, so two first requests running together
            // may each build the list and store it; the last store is the one kept.
            if ((reportkp2_aspx.@__initialized == false)) {
                // Six files: the page markup, the master page and its code file, the page's code
                // file, and the list-header user control with its code file. Each is recorded as a
                // dependency of this page.
                dependencies = new string[6];
                dependencies[0] = "~/ReportKP2.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/ReportKP2.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                reportkp2_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                reportkp2_aspx.@__initialized = true;
            }
            // ScriptTimeout is measured in seconds, so 30000000 allows a request to run for about
            // 347 days (30000000 / 86400). It is set per instance because it applies to the
            // current request.
            this.Server.ScriptTimeout = 30000000;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
                global::ASP.listheader_ascx @__ctrl;
                @__ctrl = new global::ASP.listheader_ascx();
                this.ListHeader1 = @__ctrl;
                @__ctrl.InitializeAsUserControl(this.Page);
                @__ctrl.ID = "ListHeader1";
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlAktivumList() {
                global::System.Web.UI.WebControls.DropDownList @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
                this.AktivumList = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ApplyStyleSheetSkin(this.Page);
                @__ctrl.ID = "AktivumList";
                @__ctrl.EnableTheming = false;
                @__ctrl.AutoPostBack = true;
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListBox @__BuildControlAktivumList2() {
                global::System.Web.UI.WebControls.ListBox @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.ListBox();
                this.AktivumList2 = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ApplyStyleSheetSkin(this.Page);
                @__ctrl.ID = "AktivumList2";
                @__ctrl.SelectionMode = global::System.Web.UI.WebControls.ListSelectionMode.Multiple;
                @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(200D, global::System.Web.UI.WebControls.UnitType.Pixel);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_OK() {
                global::System.Web.UI.WebControls.Button @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.Button();
                this.Button_OK = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ApplyStyleSheetSkin(this.Page);
                @__ctrl.ID = "Button_OK";
                @__ctrl.Text = "OK";
                @__ctrl.Click += new global::System.EventHandler(this.Button_OK_Click);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Export() {
                global::System.Web.UI.WebControls.Button @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.Button();
                this.Button_Export = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ApplyStyleSheetSkin(this.Page);
                @__ctrl.ID = "Button_Export";
                @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Export"), global::System.Globalization.CultureInfo.CurrentCulture);
                @__ctrl.Click += new global::System.EventHandler(this.Button_Export_Click);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
                global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
                this.ObjectDataSource1 = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ID = "ObjectDataSource1";
                @__ctrl.SelectMethod = "KP_GetAktivumUsers";
                @__ctrl.TypeName = "GLOBAL";
                @__ctrl.Selecting += new global::System.Web.UI.WebControls.ObjectDataSourceSelectingEventHandler(this.ObjectDataSource1_Selecting);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control5() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control5);
                return @__ctrl;
        }

        /// <summary>
        /// Runs once per grid row while the grid binds. The literal's BindingContainer is the row,
        /// and its DataItem is the current record. NAME1 is read with DataBinder.Eval;
        /// Convert.ToString turns null or DBNull into an empty string, so a missing value gives an
        /// empty cell. A record with no NAME1 member makes Eval throw.
        /// </summary>
        public void @__DataBind__control5(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "NAME1"), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control4(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control5();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control3() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control4), null);
                @__ctrl.HeaderText = "Aktivum";
                @__ctrl.SortExpression = "NAME1";
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control8() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control8);
                return @__ctrl;
        }

        /// <summary>
        /// Writes the row's USER_USERNAME field into slot 0. Null or DBNull gives an empty string,
        /// as in the NAME1 column.
        /// </summary>
        public void @__DataBind__control8(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_USERNAME"), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control7(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control8();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control6() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control7), null);
                @__ctrl.SortExpression = "USER_USERNAME";
                @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Username"), global::System.Globalization.CultureInfo.CurrentCulture);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control11() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control11);
                return @__ctrl;
        }

        /// <summary>
        /// Copies the row's USER1 field into the cell as a string formatted with the current
        /// culture.
        /// </summary>
        public void @__DataBind__control11(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "USER1"), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control11();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control9() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control10), null);
                @__ctrl.SortExpression = "USER1";
                @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "User"), global::System.Globalization.CultureInfo.CurrentCulture);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control14() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control14);
                return @__ctrl;
        }

        /// <summary>
        /// READ1 is not shown raw: it goes through the base page's GetYesNoString, and that
        /// method's result is converted to a string for the cell. How a given number or DBNull is
        /// shown depends on that method.
        /// </summary>
        public void @__DataBind__control14(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(this.GetYesNoString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "READ1")), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control13(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control14();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control12() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control13), null);
                @__ctrl.HeaderText = "Čtení";
                @__ctrl.SortExpression = "READ1";
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control17() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control17);
                return @__ctrl;
        }

        /// <summary>
        /// Like READ1, WRITE1 is passed through GetYesNoString before it is shown.
        /// </summary>
        public void @__DataBind__control17(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(this.GetYesNoString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "WRITE1")), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control17();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control15() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16), null);
                @__ctrl.HeaderText = "Zápis";
                @__ctrl.SortExpression = "WRITE1";
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control20() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control20);
                return @__ctrl;
        }

        /// <summary>
        /// Shows the row's CISLO1 value as a culture-formatted string, with no further conversion.
        /// </summary>
        public void @__DataBind__control20(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CISLO1"), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control19(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control20();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control18() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control19), null);
                @__ctrl.HeaderText = "Číslo požadavku";
                @__ctrl.SortExpression = "CISLO1";
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control23() {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
                @__ctrl.TemplateControl = this;
                @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control23);
                return @__ctrl;
        }

        /// <summary>
        /// DATUM1 is passed through GLOBAL.GetObjectDate, and that method's result is converted to
        /// a string with the current culture before it is shown.
        /// </summary>
        public void @__DataBind__control23(object sender, System.EventArgs e) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl;
                @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
                global::System.Web.UI.IDataItemContainer Container;
                Container = ((global::System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
                @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::GLOBAL.GetObjectDate(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "DATUM1")), global::System.Globalization.CultureInfo.CurrentCulture));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control22(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.DataBoundLiteralControl @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control23();
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control21() {
                global::System.Web.UI.WebControls.TemplateField @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
                @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control22), null);
                @__ctrl.SortExpression = "DATUM1";
                @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
                global::System.Web.UI.WebControls.TemplateField @__ctrl1;
                @__ctrl1 = this.@__BuildControl__control3();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control6();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control9();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control12();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control15();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control18();
                @__ctrl.Add(@__ctrl1);
                @__ctrl1 = this.@__BuildControl__control21();
                @__ctrl.Add(@__ctrl1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
                global::System.Web.UI.WebControls.GridView @__ctrl;
                @__ctrl = new global::System.Web.UI.WebControls.GridView();
                this.GridView1 = @__ctrl;
                @__ctrl.TemplateControl = this;
                @__ctrl.ApplyStyleSheetSkin(this.Page);
                @__ctrl.ID = "GridView1";
                @__ctrl.AutoGenerateColumns = false;
                @__ctrl.DataKeyNames = new string[] {
                        "USER_ID"};
                @__ctrl.ShowFooter = true;
                @__ctrl.DataSourceID = "ObjectDataSource1";
                @__ctrl.AllowPaging = true;
                @__ctrl.AllowSorting = true;
                this.@__BuildControl__control2(@__ctrl.Columns);
                return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(global::System.Web.UI.Control @__ctrl) {
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
                global::ASP.listheader_ascx @__ctrl1;
                @__ctrl1 = this.@__BuildControlListHeader1();
                @__parser.AddParsedSubObject(@__ctrl1);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  <br />\r\n  "));
                global::System.Web.UI.WebControls.DropDownList @__ctrl2;
                @__ctrl2 = this.@__BuildControlAktivumList();
                @__parser.AddParsedSubObject(@__ctrl2);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
                global::System.Web.UI.WebControls.ListBox @__ctrl3;
                @__ctrl3 = this.@__BuildControlAktivumList2();
                @__parser.AddParsedSubObject(@__ctrl3);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
                global::System.Web.UI.WebControls.Button @__ctrl4;
                @__ctrl4 = this.@__BuildControlButton_OK();
                @__parser.AddParsedSubObject(@__ctrl4);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
                global::System.Web.UI.WebControls.Button @__ctrl5;
                @__ctrl5 = this.@__BuildControlButton_Export();
                @__parser.AddParsedSubObject(@__ctrl5);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
                global::System.Web.UI.WebControls.ObjectDataSource @__ctrl6;
                @__ctrl6 = this.@__BuildControlObjectDataSource1();
                @__parser.AddParsedSubObject(@__ctrl6);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n  "));
                global::System.Web.UI.WebControls.GridView @__ctrl7;
                @__ctrl7 = this.@__BuildControlGridView1();
                @__parser.AddParsedSubObject(@__ctrl7);
                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.reportkp2_aspx @__ctrl) {
            this.Title = "";
            this.MasterPageFile = "~/Navigation.master";
            this.EnableEventValidation = false;
            this.Theme = "Basic";
            this.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            this.InitializeCulture();
            this.AddContentTemplate("ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(reportkp2_aspx.@__fileDependencies);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 1491352570;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
