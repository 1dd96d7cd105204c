/*
 * Builds the visual and data layout of a user control that lists resolution-time entries and
 * offers a pop-up form for adding one. An ObjectDataSource calls GetResolutionTimes and
 * DeleteResolutionTime on the type named GLOBAL. A DataList bound to it renders each row with a
 * check box, the formatted date, a link to the user's page, the note and the time in brackets.
 * Below the list are insert, delete, check-all and uncheck-all images, then a hidden panel that
 * holds the entry form inside an UpdatePanel, a PopupControlExtender that shows that panel next to
 * the insert image, and a hidden red label. FrameworkInitialize runs the builder methods, which
 * create each control, store it in its inherited field and return it so the caller can add it in
 * order. The per-row DataBinding handlers fill in the data-driven strings each time the list
 * binds.
 */
namespace ASP {
    
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class resolutiontime_ascx : ResolutionTime {
        
        /// <summary>
        /// Static, so it is shared by every instance in the application domain and flips to true
        /// after the first construction.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Holds the string resource read on first construction; FrameworkInitialize passes it to
        /// SetStringResourcePointer for each instance.
        /// </summary>
        private static object __stringResource;
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public resolutiontime_ascx() {
            // Relative URLs on the controls below, such as images/delete.gif, resolve against the
            // folder of this path, so moving the .ascx changes which files they reach.
            this.AppRelativeVirtualPath = "~/ResolutionTime.ascx";
            // Only the first instance reads the resource, and later instances reuse the cached
            // object; the flag is set only after the read, so a read that throws is tried again on
            // the next construction.
            if ((resolutiontime_ascx.__initialized == false)) {
                resolutiontime_ascx.__stringResource = this.ReadStringResource();
                resolutiontime_ascx.__initialized = true;
            }
        }

        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Parameter __BuildControl__control3() {
            System.Web.UI.WebControls.Parameter __ctrl;
            __ctrl = new System.Web.UI.WebControls.Parameter();

            __ctrl.Name = "RESOLUTIONTIME_ID";
            __ctrl.Type = System.TypeCode.Int32;
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control2(System.Web.UI.WebControls.ParameterCollection __ctrl) {
            System.Web.UI.WebControls.Parameter p;
            p = this.__BuildControl__control3();
            __ctrl.Add(p);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ObjectDataSource __BuildControlObjectDataSource1() {
            System.Web.UI.WebControls.ObjectDataSource __ctrl;
            __ctrl = new System.Web.UI.WebControls.ObjectDataSource();
            // The field is assigned before any property is set, so code working through
            // ObjectDataSource1 always sees this same instance.
            this.ObjectDataSource1 = __ctrl;
            __ctrl.ID = "ObjectDataSource1";
            __ctrl.SelectMethod = "GetResolutionTimes";
            __ctrl.TypeName = "GLOBAL";
            __ctrl.DeleteMethod = "DeleteResolutionTime";
            this.__BuildControl__control2(__ctrl.DeleteParameters);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox __BuildControl__control5() {
            System.Web.UI.WebControls.CheckBox __ctrl;
            __ctrl = new System.Web.UI.WebControls.CheckBox();

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "chkSelect";
            // The tooltip comes from the global resource file "Resource", key "Select"; a missing
            // key yields null, and Convert.ToString turns that into an empty string.
            __ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control6() {
            System.Web.UI.DataBoundLiteralControl __ctrl;
            __ctrl = new System.Web.UI.DataBoundLiteralControl(2, 1);

            __ctrl.TemplateControl = this;
            __ctrl.SetStaticString(0, "\r\n    ");
            __ctrl.SetStaticString(1, "\r\n    ");
            __ctrl.DataBinding += new System.EventHandler(this.__DataBind__control6);
            return __ctrl;
        }

        /// <summary>
        /// Runs once per row when the list binds: the sender's BindingContainer is the row's
        /// DataListItem, whose DataItem supplies RESOLUTIONTIME_DATE, and GLOBAL.GetObjectDate
        /// produces the text placed in slot 0.
        /// </summary>
        public void __DataBind__control6(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl target;
            System.Web.UI.WebControls.DataListItem container;
            target = ((System.Web.UI.DataBoundLiteralControl)(sender));
            // The cast assumes this literal sits directly in a DataList item template; placing it
            // in another kind of container makes this line throw InvalidCastException.
            container = ((System.Web.UI.WebControls.DataListItem)(target.BindingContainer));
            target.SetDataBoundString(0, System.Convert.ToString(GLOBAL.GetObjectDate(System.Web.UI.DataBinder.Eval(container.DataItem, "RESOLUTIONTIME_DATE")), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control8() {
            System.Web.UI.DataBoundLiteralControl __ctrl;
            __ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);

            __ctrl.DataBinding += new System.EventHandler(this.__DataBind__control8);
            return __ctrl;
        }

        /// <summary>
        /// Fills the link text with USER_USERNAME, HTML-encoded so markup characters in a name
        /// appear as literal text.
        /// </summary>
        public void __DataBind__control8(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl target;
            System.Web.UI.WebControls.DataListItem container;
            target = ((System.Web.UI.DataBoundLiteralControl)(sender));
            container = ((System.Web.UI.WebControls.DataListItem)(target.BindingContainer));
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(container.DataItem, "USER_USERNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControl__control7() {
            System.Web.UI.HtmlControls.HtmlAnchor __ctrl;
            __ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();

            __ctrl.TemplateControl = this;
            __ctrl.ID = "UserPageLink";
            System.Web.UI.DataBoundLiteralControl __ctrl2;
            __ctrl2 = this.__BuildControl__control8();
            ((System.Web.UI.IParserAccessor)(__ctrl)).AddParsedSubObject(__ctrl2);
            __ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control7);
            return __ctrl;
        }

        /// <summary>
        /// Builds the link from USER_ID. For example, 42 gives UserPage.aspx?ID=42, and a null or
        /// DBNull id gives UserPage.aspx?ID= with nothing after it, because both concatenate as
        /// empty text.
        /// </summary>
        public void __DataBinding__control7(object sender, System.EventArgs e) {
            System.Web.UI.HtmlControls.HtmlAnchor target;
            System.Web.UI.WebControls.DataListItem container;
            target = ((System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            container = ((System.Web.UI.WebControls.DataListItem)(target.BindingContainer));
            target.HRef = System.Convert.ToString(System.Convert.ToString((("UserPage.aspx?ID=" 
                                + System.Web.UI.DataBinder.Eval(container.DataItem, "USER_ID")))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control9() {
            System.Web.UI.DataBoundLiteralControl __ctrl;
            __ctrl = new System.Web.UI.DataBoundLiteralControl(3, 2);

            __ctrl.TemplateControl = this;
            __ctrl.SetStaticString(0, "\r\n    <br />\r\n    ");
            __ctrl.SetStaticString(1, "\r\n     [");
            __ctrl.SetStaticString(2, "]\r\n    <br />\r\n    <hr noshade>\r\n  ");
            __ctrl.DataBinding += new System.EventHandler(this.__DataBind__control9);
            return __ctrl;
        }

        /// <summary>
        /// Slot 0 takes RESOLUTIONTIME_NOTE, HTML-encoded; slot 1 takes RESOLUTIONTIME_TIME after
        /// GLOBAL.GetHoursAndMinutes formats it, and that text is written as returned.
        /// </summary>
        public void __DataBind__control9(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl target;
            System.Web.UI.WebControls.DataListItem container;
            target = ((System.Web.UI.DataBoundLiteralControl)(sender));
            container = ((System.Web.UI.WebControls.DataListItem)(target.BindingContainer));
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(container.DataItem, "RESOLUTIONTIME_NOTE"), System.Globalization.CultureInfo.CurrentCulture)));
            target.SetDataBoundString(1, System.Convert.ToString(GLOBAL.GetHoursAndMinutes(System.Web.UI.DataBinder.Eval(container.DataItem, "RESOLUTIONTIME_TIME")), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control4(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            System.Web.UI.WebControls.CheckBox __ctrl1;
            __ctrl1 = this.__BuildControl__control5();
            __parser.AddParsedSubObject(__ctrl1);
            System.Web.UI.DataBoundLiteralControl __ctrl2;
            __ctrl2 = this.__BuildControl__control6();
            __parser.AddParsedSubObject(__ctrl2);
            System.Web.UI.HtmlControls.HtmlAnchor __ctrl10;
            __ctrl10 = this.__BuildControl__control7();
            __parser.AddParsedSubObject(__ctrl10);
            System.Web.UI.DataBoundLiteralControl __ctrl11;
            __ctrl11 = this.__BuildControl__control9();
            __parser.AddParsedSubObject(__ctrl11);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataList __BuildControlDataList1() {
            System.Web.UI.WebControls.DataList __ctrl;
            __ctrl = new System.Web.UI.WebControls.DataList();
            this.DataList1 = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ItemTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control4));
            __ctrl.ID = "DataList1";
            __ctrl.DataKeyField = "RESOLUTIONTIME_ID";
            __ctrl.DataSourceID = "ObjectDataSource1";
            __ctrl.RepeatLayout = System.Web.UI.WebControls.RepeatLayout.Flow;
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Image __BuildControlImageInsert() {
            System.Web.UI.WebControls.Image __ctrl;
            __ctrl = new System.Web.UI.WebControls.Image();
            this.ImageInsert = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "ImageInsert";
            __ctrl.ImageUrl = "~/Images/insert.gif";
            ((System.Web.UI.IAttributeAccessor)(__ctrl)).SetAttribute("style", "margin: 0pt 4pt;");
            __ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlButton_Delete() {
            System.Web.UI.WebControls.ImageButton __ctrl;
            __ctrl = new System.Web.UI.WebControls.ImageButton();
            this.Button_Delete = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "Button_Delete";
            __ctrl.ImageUrl = "images/delete.gif";
            ((System.Web.UI.IAttributeAccessor)(__ctrl)).SetAttribute("style", "margin: 0pt 4pt;");
            __ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            __ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.Button_Delete_Click);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlImageCheckAll() {
            System.Web.UI.WebControls.ImageButton __ctrl;
            __ctrl = new System.Web.UI.WebControls.ImageButton();
            this.ImageCheckAll = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "ImageCheckAll";
            __ctrl.ImageUrl = "images/checkall.gif";
            __ctrl.PostBackUrl = "javascript:ChangeAllCheckBoxStates(true);";
            ((System.Web.UI.IAttributeAccessor)(__ctrl)).SetAttribute("style", "margin: 0pt 4pt;");
            __ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Check All"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlImageUncheckAll() {
            System.Web.UI.WebControls.ImageButton __ctrl;
            __ctrl = new System.Web.UI.WebControls.ImageButton();
            this.ImageUncheckAll = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "ImageUncheckAll";
            __ctrl.ImageUrl = "images/uncheckall.gif";
            __ctrl.PostBackUrl = "javascript:ChangeAllCheckBoxStates(false);";
            ((System.Web.UI.IAttributeAccessor)(__ctrl)).SetAttribute("style", "margin: 0pt 4pt;");
            __ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Uncheck All"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelTypeList() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.LabelTypeList = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "LabelTypeList";
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlTypeList() {
            System.Web.UI.WebControls.DropDownList __ctrl;
            __ctrl = new System.Web.UI.WebControls.DropDownList();
            this.TypeList = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "TypeList";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelCategoryList() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.LabelCategoryList = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "LabelCategoryList";
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlCategoryList() {
            System.Web.UI.WebControls.DropDownList __ctrl;
            __ctrl = new System.Web.UI.WebControls.DropDownList();
            this.CategoryList = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "CategoryList";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelComment() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.LabelComment = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "LabelComment";
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Comment"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlDescription() {
            System.Web.UI.WebControls.TextBox __ctrl;
            __ctrl = new System.Web.UI.WebControls.TextBox();
            this.Description = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "Description";
            __ctrl.Width = new System.Web.UI.WebControls.Unit(600D, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            __ctrl.Height = new System.Web.UI.WebControls.Unit(100D, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelMinutes() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.LabelMinutes = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "LabelMinutes";
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Minutes"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlMinutes() {
            System.Web.UI.WebControls.TextBox __ctrl;
            __ctrl = new System.Web.UI.WebControls.TextBox();
            this.Minutes = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.SkinID = "MiniTextBox";
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "Minutes";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelHours() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.LabelHours = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "LabelHours";
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Hours"), System.Globalization.CultureInfo.CurrentCulture);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlHours() {
            System.Web.UI.WebControls.TextBox __ctrl;
            __ctrl = new System.Web.UI.WebControls.TextBox();
            this.Hours = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.SkinID = "MiniTextBox";
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "Hours";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlButton_Save() {
            System.Web.UI.WebControls.Button __ctrl;
            __ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Save = __ctrl;

            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "Button_Save";
            __ctrl.OnClientClick = "this.disabled=true";
            __ctrl.UseSubmitBehavior = false;
            __ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            __ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control10(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        <table bgcolor=#F0F0F0>\r\n          <tr>\r\n            <td style=\"width: 300px\">\r\n            "));
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.__BuildControlLabelTypeList();
            __parser.AddParsedSubObject(__ctrl1);
            System.Web.UI.WebControls.DropDownList __ctrl2;
            __ctrl2 = this.__BuildControlTypeList();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n            "));
            System.Web.UI.WebControls.Label __ctrl3;
            __ctrl3 = this.__BuildControlLabelCategoryList();
            __parser.AddParsedSubObject(__ctrl3);
            System.Web.UI.WebControls.DropDownList __ctrl4;
            __ctrl4 = this.__BuildControlCategoryList();
            __parser.AddParsedSubObject(__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n            "));
            System.Web.UI.WebControls.Label __ctrl5;
            __ctrl5 = this.__BuildControlLabelComment();
            __parser.AddParsedSubObject(__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.TextBox __ctrl6;
            __ctrl6 = this.__BuildControlDescription();
            __parser.AddParsedSubObject(__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n            "));
            System.Web.UI.WebControls.Label __ctrl7;
            __ctrl7 = this.__BuildControlLabelMinutes();
            __parser.AddParsedSubObject(__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.TextBox __ctrl8;
            __ctrl8 = this.__BuildControlMinutes();
            __parser.AddParsedSubObject(__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n            "));
            System.Web.UI.WebControls.Label __ctrl9;
            __ctrl9 = this.__BuildControlLabelHours();
            __parser.AddParsedSubObject(__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.TextBox __ctrl10;
            __ctrl10 = this.__BuildControlHours();
            __parser.AddParsedSubObject(__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n            "));
            System.Web.UI.WebControls.Button __ctrl11;
            __ctrl11 = this.__BuildControlButton_Save();
            __parser.AddParsedSubObject(__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </td>\r\n          </tr>\r\n        </table>\r\n    "));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.UpdatePanel __BuildControlUpdatePanelNew() {
            System.Web.UI.UpdatePanel __ctrl;
            __ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanelNew = __ctrl;

            // The form controls are created only when the template is instantiated, so their
            // fields stay null until that happens.
            __ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control10));
            __ctrl.ID = "UpdatePanelNew";
            __ctrl.UpdateMode = System.Web.UI.UpdatePanelUpdateMode.Always;
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlNew() {
            System.Web.UI.WebControls.Panel __ctrl;
            __ctrl = new System.Web.UI.WebControls.Panel();
            this.pnlNew = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1D, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.ID = "pnlNew";
            ((System.Web.UI.IAttributeAccessor)(__ctrl)).SetAttribute("style", "display:none");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            System.Web.UI.UpdatePanel __ctrl1;
            __ctrl1 = this.__BuildControlUpdatePanelNew();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.PopupControlExtender __BuildControlpopupextNew() {
            AjaxControlToolkit.PopupControlExtender __ctrl;
            __ctrl = new AjaxControlToolkit.PopupControlExtender();
            this.popupextNew = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.ID = "popupextNew";
            __ctrl.TargetControlID = "ImageInsert";
            __ctrl.PopupControlID = "pnlNew";
            __ctrl.Position = AjaxControlToolkit.PopupControlPopupPosition.Right;
            // CommitProperty names the property of the target control that receives a committed
            // value.
            __ctrl.CommitProperty = "value";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label __ctrl;
            __ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = __ctrl;

            __ctrl.ApplyStyleSheetSkin(this.Page);
            __ctrl.EnableTheming = false;
            __ctrl.ID = "Label1";
            __ctrl.ForeColor = System.Drawing.Color.Red;
            __ctrl.Visible = false;
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(resolutiontime_ascx __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            System.Web.UI.WebControls.ObjectDataSource __ctrl1;
            __ctrl1 = this.__BuildControlObjectDataSource1();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n  "));
            System.Web.UI.WebControls.DataList __ctrl2;
            __ctrl2 = this.__BuildControlDataList1();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Image __ctrl3;
            __ctrl3 = this.__BuildControlImageInsert();
            __parser.AddParsedSubObject(__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.ImageButton __ctrl4;
            __ctrl4 = this.__BuildControlButton_Delete();
            __parser.AddParsedSubObject(__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.ImageButton __ctrl5;
            __ctrl5 = this.__BuildControlImageCheckAll();
            __parser.AddParsedSubObject(__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.ImageButton __ctrl6;
            __ctrl6 = this.__BuildControlImageUncheckAll();
            __parser.AddParsedSubObject(__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Panel __ctrl7;
            __ctrl7 = this.__BuildControlpnlNew();
            __parser.AddParsedSubObject(__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            AjaxControlToolkit.PopupControlExtender __ctrl8;
            __ctrl8 = this.__BuildControlpopupextNew();
            __parser.AddParsedSubObject(__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
            System.Web.UI.WebControls.Label __ctrl9;
            __ctrl9 = this.__BuildControlLabel1();
            __parser.AddParsedSubObject(__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n"));
        }

        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Registers the shared resource read in the constructor; the literal text of this
            // control can be read from it starting at offset 0.
            this.SetStringResourcePointer(resolutiontime_ascx.__stringResource, 0);
            this.__BuildControlTree(this);
        }
    }
}
