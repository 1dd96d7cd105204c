#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// confirmdeflist_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class confirmdeflist_aspx : global::ConfirmDefList, System.Web.IHttpHandler {

        private static bool @__initialized;

        private static object @__fileDependencies;

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public confirmdeflist_aspx() {
            string[] dependencies;
            this.AppRelativeVirtualPath = "~/ConfirmDefList.aspx";
            if ((global::ASP.confirmdeflist_aspx.@__initialized == false)) {
                dependencies = new string[6];
                dependencies[0] = "~/ConfirmDefList.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/ConfirmDefList.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                global::ASP.confirmdeflist_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.confirmdeflist_aspx.@__initialized = true;
            }
            this.Server.ScriptTimeout = 30000000;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UserControl @__BuildControl_listHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl_label1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 72 "ConfirmDefList.aspx"
            @__ctrl.EnableTheming = false;

#line default
#line hidden
            
#line 72 "ConfirmDefList.aspx"
            @__ctrl.ID = "Label1";

#line default
#line hidden
            
#line 72 "ConfirmDefList.aspx"
            @__ctrl.ForeColor = System.Drawing.Color.Red;

#line default
#line hidden
            
#line 72 "ConfirmDefList.aspx"
            @__ctrl.Visible = false;

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter @__BuildControl__control3() {
            global::System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Parameter();

#line 93 "ConfirmDefList.aspx"
            @__ctrl.Name = "CONFIRMDEF_ID";

#line default
#line hidden
            
#line 93 "ConfirmDefList.aspx"
            @__ctrl.Type = System.TypeCode.Int32;

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            System.Web.UI.WebControls.Parameter @__parameter1;
            @__parameter1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__parameter1);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;

#line 87 "ConfirmDefList.aspx"
            @__ctrl.ID = "ObjectDataSource1";

#line default
#line hidden
            
#line 91 "ConfirmDefList.aspx"
            @__ctrl.SelectMethod = "GetConfirmDefs";

#line default
#line hidden
            
#line 87 "ConfirmDefList.aspx"
            @__ctrl.TypeName = "GLOBAL";

#line default
#line hidden
            
#line 93 "ConfirmDefList.aspx"
            @__ctrl.DeleteMethod = "DeleteConfirmDef";

#line default
#line hidden
            this.@__BuildControl__control2(@__ctrl.DeleteParameters);
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control7() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 128 "ConfirmDefList.aspx"
            @__ctrl.ID = "ID_DELETE";

#line default
#line hidden
            
#line 128 "ConfirmDefList.aspx"
            @__ctrl.ImageUrl = "images/delete.gif";

#line default
#line hidden
            
#line 128 "ConfirmDefList.aspx"
            @__ctrl.CommandName = "Delete";

#line default
#line hidden
            
#line 128 "ConfirmDefList.aspx"
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 128 "ConfirmDefList.aspx"
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 128 "ConfirmDefList.aspx"
            @__ctrl.OnClientClick = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

#line 126 "ConfirmDefList.aspx"
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));

#line default
#line hidden
            System.Web.UI.WebControls.ImageButton @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control7();
            @__parser.AddParsedSubObject(@__ctrl1);

#line 129 "ConfirmDefList.aspx"
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control5() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 125 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control6), null);

#line default
#line hidden
            
#line 130 "ConfirmDefList.aspx"
            @__ctrl.ShowHeader = false;

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControl__control10() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 137 "ConfirmDefList.aspx"
            @__ctrl.ID = "Button_Edit";

#line default
#line hidden
            
#line 137 "ConfirmDefList.aspx"
            @__ctrl.ImageUrl = "images/edit.gif";

#line default
#line hidden
            
#line 137 "ConfirmDefList.aspx"
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 137 "ConfirmDefList.aspx"
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 139 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control10);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBinding__control10(object sender, System.EventArgs e) {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = ((global::System.Web.UI.WebControls.ImageButton)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 139 "ConfirmDefList.aspx"
            @__ctrl.PostBackUrl = System.Convert.ToString(System.Convert.ToString(("ConfirmDefPage.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_ID"))), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.ImageButton @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control10();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control8() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 136 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9), null);

#line default
#line hidden
            
#line 140 "ConfirmDefList.aspx"
            @__ctrl.ShowHeader = false;

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control13() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 143 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control13);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control13(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 143 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_DATE", global::System.Convert.ToString(Session["DateFormat"])), System.Globalization.CultureInfo.CurrentCulture));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control13();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control11() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 142 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);

#line default
#line hidden
            
#line 144 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_DATE";

#line default
#line hidden
            
#line 145 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control16() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 150 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control16);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control16(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 150 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(GLOBAL.GetEntityTypeName(System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_ENTITYTYPE_FLAG"))), System.Globalization.CultureInfo.CurrentCulture));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control16();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control14() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 149 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control15), null);

#line default
#line hidden
            
#line 151 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_ENTITYTYPE_FLAG";

#line default
#line hidden
            
#line 152 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "EntityType"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control19() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 157 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control19);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control19(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 157 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(GLOBAL.GetConfirmDefType(System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_FLAGS"))), System.Globalization.CultureInfo.CurrentCulture));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control18(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control19();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control17() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 156 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control18), null);

#line default
#line hidden
            
#line 158 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_FLAGS";

#line default
#line hidden
            
#line 159 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control22() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 164 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control22);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control22(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 164 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_LEVEL"), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control21(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control22();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control20() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 163 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control21), null);

#line default
#line hidden
            
#line 165 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_LEVEL";

#line default
#line hidden
            
#line 166 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Level"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control25() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 171 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control25);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control25(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 171 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_NAME"), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control24(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control25();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control23() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 170 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control24), null);

#line default
#line hidden
            
#line 172 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_NAME";

#line default
#line hidden
            
#line 173 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control28() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 178 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control28);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control28(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 178 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_DESCRIPTION"), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control27(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control28();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control26() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 177 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control27), null);

#line default
#line hidden
            
#line 179 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_DESCRIPTION";

#line default
#line hidden
            
#line 180 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Description"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control31() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 185 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control31);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control31(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 185 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "ITEMTYPE_NAME"), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control30(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control31();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control29() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 184 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control30), null);

#line default
#line hidden
            
#line 186 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "ITEMTYPE_NAME";

#line default
#line hidden
            
#line 187 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control34() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 192 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control34);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control34(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 192 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "ITEMCATEGORY_NAME"), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control33(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control34();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control32() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 191 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control33), null);

#line default
#line hidden
            
#line 193 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "ITEMCATEGORY_NAME";

#line default
#line hidden
            
#line 194 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control37() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 199 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control37);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control37(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 199 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(GLOBAL.GetOrgUnitNameByID(System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_ORGUNIT_ID"))), System.Globalization.CultureInfo.CurrentCulture)));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control36(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control37();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control35() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 198 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control36), null);

#line default
#line hidden
            
#line 200 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_ORGUNIT_ID";

#line default
#line hidden
            
#line 201 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnit"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control40() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;

#line 206 "ConfirmDefList.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control40);

#line default
#line hidden
            return @__ctrl;
        }
        
        public void @__DataBind__control40(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container;
            Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));

#line 206 "ConfirmDefList.aspx"
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(((System.Convert.ToInt32(System.Web.UI.DataBinder.Eval(Container.DataItem, "CONFIRMDEF_FLAGS")) & 1) != 0) ? Resources.Resource.Yes : Resources.Resource.No, System.Globalization.CultureInfo.CurrentCulture));

#line default
#line hidden
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control39(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control40();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control38() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 205 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control39), null);

#line default
#line hidden
            
#line 207 "ConfirmDefList.aspx"
            @__ctrl.SortExpression = "CONFIRMDEF_FLAGS";

#line default
#line hidden
            
#line 208 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Active"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control43() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 216 "ConfirmDefList.aspx"
            @__ctrl.ID = "chkSelect";

#line default
#line hidden
            
#line 216 "ConfirmDefList.aspx"
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control42(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control43();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control45() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 222 "ConfirmDefList.aspx"
            @__ctrl.ID = "chkSelectAll";

#line default
#line hidden
            
#line 222 "ConfirmDefList.aspx"
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control44(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.CheckBox @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control45();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControl__control47() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(129)), ((int)(0)), ((int)(0)));

#line 224 "ConfirmDefList.aspx"
            @__ctrl.EnableTheming = false;

#line default
#line hidden
            
#line 224 "ConfirmDefList.aspx"
            @__ctrl.ID = "LabelTotal";

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control46(System.Web.UI.Control @__ctrl) {
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control47();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl2);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control41() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();

#line 216 "ConfirmDefList.aspx"
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control42), null);

#line default
#line hidden
            
#line 222 "ConfirmDefList.aspx"
            @__ctrl.HeaderTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control44));

#line default
#line hidden
            
#line 224 "ConfirmDefList.aspx"
            @__ctrl.FooterTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control46));

#line default
#line hidden
            
#line 223 "ConfirmDefList.aspx"
            @__ctrl.HeaderText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control4(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            System.Web.UI.WebControls.TemplateField @__field1;
            
            #line 123 "..\..\ConfirmDefList.aspx"

            @__field1 = this.@__BuildControl__control5();
            @__ctrl.Add(@__field1);
            System.Web.UI.WebControls.TemplateField @__field2;
            
            #line 133 "..\..\ConfirmDefList.aspx"

            @__field2 = this.@__BuildControl__control8();
            @__ctrl.Add(@__field2);
            System.Web.UI.WebControls.TemplateField @__field3;
            
            #line 141 "..\..\ConfirmDefList.aspx"

            @__field3 = this.@__BuildControl__control11();
            @__ctrl.Add(@__field3);
            System.Web.UI.WebControls.TemplateField @__field4;
            
            #line 148 "..\..\ConfirmDefList.aspx"

            @__field4 = this.@__BuildControl__control14();
            @__ctrl.Add(@__field4);
            System.Web.UI.WebControls.TemplateField @__field5;
            
            #line 155 "..\..\ConfirmDefList.aspx"

            @__field5 = this.@__BuildControl__control17();
            @__ctrl.Add(@__field5);
            System.Web.UI.WebControls.TemplateField @__field6;
            
            #line 162 "..\..\ConfirmDefList.aspx"

            @__field6 = this.@__BuildControl__control20();
            @__ctrl.Add(@__field6);
            System.Web.UI.WebControls.TemplateField @__field7;
            
            #line 169 "ConfirmDefList.aspx"

            @__field7 = this.@__BuildControl__control23();
            @__ctrl.Add(@__field7);
            System.Web.UI.WebControls.TemplateField @__field8;
            
            #line 176 "ConfirmDefList.aspx"

            @__field8 = this.@__BuildControl__control26();
            @__ctrl.Add(@__field8);
            System.Web.UI.WebControls.TemplateField @__field9;
            
            #line 183 "ConfirmDefList.aspx"

            @__field9 = this.@__BuildControl__control29();
            @__ctrl.Add(@__field9);
            System.Web.UI.WebControls.TemplateField @__field10;
            
            #line 190 "ConfirmDefList.aspx"

            @__field10 = this.@__BuildControl__control32();
            @__ctrl.Add(@__field10);
            System.Web.UI.WebControls.TemplateField @__field11;
            
            #line 197 "ConfirmDefList.aspx"

            @__field11 = this.@__BuildControl__control35();
            @__ctrl.Add(@__field11);
            System.Web.UI.WebControls.TemplateField @__field12;
            
            #line 204 "ConfirmDefList.aspx"

            @__field12 = this.@__BuildControl__control38();
            @__ctrl.Add(@__field12);
            System.Web.UI.WebControls.TemplateField @__field13;
            
            #line 215 "ConfirmDefList.aspx"

            @__field13 = this.@__BuildControl__control41();
            @__ctrl.Add(@__field13);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 100 "ConfirmDefList.aspx"
            @__ctrl.ID = "GridView1";

#line default
#line hidden
            
#line 102 "ConfirmDefList.aspx"
            @__ctrl.AutoGenerateColumns = false;

#line default
#line hidden
            System.Web.UI.WebControls.GridView @__tmp7 = @__ctrl;
            
#line 103 "ConfirmDefList.aspx"
            @__tmp7.DataKeyNames = new string[] {
                    "CONFIRMDEF_ID"};

#line default
#line hidden
            
#line 104 "ConfirmDefList.aspx"
            @__ctrl.ShowFooter = true;

#line default
#line hidden
            
#line 105 "ConfirmDefList.aspx"
            @__ctrl.DataSourceID = "ObjectDataSource1";

#line default
#line hidden
            
#line 110 "ConfirmDefList.aspx"
            @__ctrl.AllowPaging = true;

#line default
#line hidden
            
#line 112 "ConfirmDefList.aspx"
            @__ctrl.AllowSorting = true;

#line default
#line hidden
            this.@__BuildControl__control4(@__ctrl.Columns);
            
            #line 117 "ConfirmDefList.aspx"
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);

#line default
#line hidden
            
            #line 120 "ConfirmDefList.aspx"
            @__ctrl.DataBound += new System.EventHandler(this.GridView1_DataBound);

#line default
#line hidden
            
            #line 121 "ConfirmDefList.aspx"
            @__ctrl.Sorting += new System.Web.UI.WebControls.GridViewSortEventHandler(this.GridView1_Sorting);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Insert() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Insert = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 254 "ConfirmDefList.aspx"
            @__ctrl.ID = "Button_Insert";

#line default
#line hidden
            
#line 254 "ConfirmDefList.aspx"
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 254 "ConfirmDefList.aspx"
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
            #line 254 "ConfirmDefList.aspx"
            @__ctrl.Click += new System.EventHandler(this.Button_Insert_Click);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);

#line 255 "ConfirmDefList.aspx"
            @__ctrl.ID = "Button_Delete";

#line default
#line hidden
            
#line 255 "ConfirmDefList.aspx"
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
#line 255 "ConfirmDefList.aspx"
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete Selected"), System.Globalization.CultureInfo.CurrentCulture);

#line default
#line hidden
            
            #line 255 "ConfirmDefList.aspx"
            @__ctrl.Click += new System.EventHandler(this.Button_Delete_Click);

#line default
#line hidden
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.UserControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl_listHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl2;
            
            #line 72 "ConfirmDefList.aspx"
            @__ctrl2 = this.@__BuildControl_label1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.ObjectDataSource @__ctrl3;
            
            #line 87 "ConfirmDefList.aspx"
            @__ctrl3 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.GridView @__ctrl4;
            
            #line 100 "ConfirmDefList.aspx"
            @__ctrl4 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl5;
            
            #line 254 "ConfirmDefList.aspx"
            @__ctrl5 = this.@__BuildControlButton_Insert();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl6;
            
            #line 255 "ConfirmDefList.aspx"
            @__ctrl6 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n"));
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(confirmdeflist_aspx @__ctrl) {
            
            #line 3 "ConfirmDefList.aspx"
            @__ctrl.MasterPageFile = "~/Navigation.master";

#line default
#line hidden
            
            #line 1 "ConfirmDefList.aspx"
            @__ctrl.EnableEventValidation = false;

#line default
#line hidden
            
            #line 2 "ConfirmDefList.aspx"
            @__ctrl.Theme = "Basic";

#line default
#line hidden
            
            #line 1 "ConfirmDefList.aspx"
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;

#line default
#line hidden
            
            #line 1 "ConfirmDefList.aspx"
            this.InitializeCulture();

#line default
#line hidden
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }

#pragma warning restore 1591
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.confirmdeflist_aspx.@__fileDependencies);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -1493857630;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
