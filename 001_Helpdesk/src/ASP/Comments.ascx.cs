/*
 * Builds the comment list control found at ~/Comments.ascx as a tree of server controls on top of
 * the Comments base class. FrameworkInitialize calls __BuildControlTree. The tree holds an
 * ObjectDataSource that reads rows through GLOBAL.GetComments, and a DataList that repeats an item
 * template for each row: a select checkbox, the date, a link to the author's page and the encoded
 * text. Below the list sit image buttons for insert, delete, check all and uncheck all, and a
 * hidden panel whose UpdatePanel holds type and category lists, a comment box and a Save button. A
 * PopupControlExtender shows that panel beside the insert image. Each named control is stored in a
 * member of Comments, and the delete and save clicks are routed to handlers there.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    
    
    /// <summary>
    /// Derives from Comments, which declares the members the builders below assign
    /// (ObjectDataSource1, DataListComments, TypeList, Description, Button_Save and the rest) and
    /// the Button_Delete_Click and Button_Save_Click handlers. Code in Comments can therefore reach
    /// every named control through those members once FrameworkInitialize has run.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class comments_ascx : Comments {
        
        /// <summary>
        /// Static, so one flag is shared by every instance in the application domain. It flips to
        /// true after the first constructor has loaded the string resource, and later instances
        /// skip the load.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Holds whatever ReadStringResource returned on first construction. FrameworkInitialize
        /// hands it to SetStringResourcePointer for every instance.
        /// </summary>
        private static object __stringResource;
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public comments_ascx() {
            // This app-relative path is the base that relative URLs on child controls resolve
            // against. Because the file sits at the application root, images/delete.gif resolves
            // under the root's images folder, as ~/Images/insert.gif does.
            this.AppRelativeVirtualPath = "~/Comments.ascx";
            if ((comments_ascx.__initialized == false)) {
                comments_ascx.__stringResource = this.ReadStringResource();
                comments_ascx.__initialized = true;
            }
        }
        
        /// <summary>
        /// Creates the only delete parameter. ObjectDataSource converts its value to Int32 and
        /// passes it under the name COMMENT_ID, so DeleteComment is matched by that parameter name.
        /// A value "17" reaches the method as 17.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Parameter __BuildControl__control3() {
            System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "COMMENT_ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the collection it is given, which is the data source's DeleteParameters.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control2(System.Web.UI.WebControls.ParameterCollection __ctrl) {
            System.Web.UI.WebControls.Parameter @__ctrl1;
            @__ctrl1 = this.__BuildControl__control3();
            __ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Builds the data source the comment list binds to. GetComments takes no select parameters
        /// here, and deletes go to DeleteComment. ObjectDataSource calls static methods directly
        /// and otherwise creates a GLOBAL instance for each operation.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ObjectDataSource __BuildControlObjectDataSource1() {
            System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "GetComments";
            // The type is looked up by name when an operation runs. A renamed class or method
            // therefore fails at run time rather than at build time.
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteComment";
            this.__BuildControl__control2(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the selection checkbox that each row receives. The tooltip comes from the global
        /// resource file Resource under the key Select for the current culture. Convert.ToString
        /// turns a missing (null) resource into an empty string rather than throwing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox __BuildControl__control5() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // Every row gets the same ID chkSelect. Each DataListItem is a naming container, so
            // the rendered client IDs differ per row, and a server-side lookup has to go through
            // the item, for example item.FindControl("chkSelect").
            @__ctrl.ID = "chkSelect";
            @__ctrl.ToolTip = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// The constructor reserves two static strings and one data-bound string. The control
        /// renders them interleaved as static 0, bound 0, static 1, so the formatted date sits
        /// between two line breaks.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control6() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(2, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.SetStaticString(0, "\r\n    ");
            @__ctrl.SetStaticString(1, "\r\n    ");
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control6);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the row data-binds. BindingContainer is a DataListItem only because this
        /// literal is built inside the DataList's ItemTemplate, and placing it anywhere else would
        /// make the cast throw. COMMENT_DATE is read late-bound with DataBinder.Eval, passed
        /// through GLOBAL.GetObjectDate, and turned into text with the current culture.
        /// </summary>
        public void __DataBind__control6(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.WebControls.DataListItem Container;
            Container = ((System.Web.UI.WebControls.DataListItem)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, System.Convert.ToString(GLOBAL.GetObjectDate(System.Web.UI.DataBinder.Eval(Container.DataItem, "COMMENT_DATE")), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Has one data-bound slot and no static text, so it renders just the encoded user name.
        /// That text becomes the inner text of the UserPageLink anchor.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control8() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control8);
            return @__ctrl;
        }
        
        /// <summary>
        /// HtmlEncode keeps markup in a user name from reaching the page as HTML. For example,
        /// "R&amp;D&lt;x&gt;" renders as "R&amp;amp;D&amp;lt;x&amp;gt;".
        /// </summary>
        public void __DataBind__control8(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.WebControls.DataListItem Container;
            Container = ((System.Web.UI.WebControls.DataListItem)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_USERNAME"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// The anchor gets the user-name literal as its only child through AddParsedSubObject. Its
        /// own DataBinding handler fills HRef, so both the link text and the target are set per
        /// row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControl__control7() {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "UserPageLink";
            System.Web.UI.DataBoundLiteralControl @__ctrl1;
            @__ctrl1 = this.__BuildControl__control8();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control7);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the link from the row's USER_ID; a USER_ID of 42 gives "UserPage.aspx?ID=42". A
        /// null or DBNull value concatenates as an empty string, giving "UserPage.aspx?ID=" rather
        /// than an exception.
        /// </summary>
        public void __DataBinding__control7(object sender, System.EventArgs e) {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = ((System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            System.Web.UI.WebControls.DataListItem Container;
            Container = ((System.Web.UI.WebControls.DataListItem)(@__ctrl.BindingContainer));
            @__ctrl.HRef = System.Convert.ToString(System.Convert.ToString(("UserPage.aspx?ID=" + System.Web.UI.DataBinder.Eval(Container.DataItem, "USER_ID"))), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// The static strings wrap the comment text in line breaks and close each row with a
        /// horizontal rule.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl __BuildControl__control9() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(2, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.SetStaticString(0, "\r\n    <br />\r\n    ");
            @__ctrl.SetStaticString(1, "\r\n    <br />\r\n    <hr noshade>\r\n  ");
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBind__control9);
            return @__ctrl;
        }
        
        /// <summary>
        /// Encodes COMMENT_TEXT before output. A text of "a&lt;b" renders as a line break,
        /// "a&amp;lt;b", another line break and then the rule.
        /// </summary>
        public void __DataBind__control9(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.WebControls.DataListItem Container;
            Container = ((System.Web.UI.WebControls.DataListItem)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, HttpUtility.HtmlEncode(System.Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "COMMENT_TEXT"), System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        /// <summary>
        /// This is the ItemTemplate body, and the DataList runs it once per data row inside that
        /// row's DataListItem. The order of the AddParsedSubObject calls is the render order:
        /// whitespace, checkbox, date, author link, text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control4(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            System.Web.UI.LiteralControl @__ctrl1;
            @__ctrl1 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl1.Text = "\r\n    ";
            System.Web.UI.WebControls.CheckBox @__ctrl2;
            @__ctrl2 = this.__BuildControl__control5();
            @__parser.AddParsedSubObject(@__ctrl2);
            System.Web.UI.DataBoundLiteralControl @__ctrl3;
            @__ctrl3 = this.__BuildControl__control6();
            @__parser.AddParsedSubObject(@__ctrl3);
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl4;
            @__ctrl4 = this.__BuildControl__control7();
            @__parser.AddParsedSubObject(@__ctrl4);
            System.Web.UI.DataBoundLiteralControl @__ctrl5;
            @__ctrl5 = this.__BuildControl__control9();
            @__parser.AddParsedSubObject(@__ctrl5);
        }
        
        /// <summary>
        /// Builds the list of comments. DataSourceID ties it to ObjectDataSource1 by ID, so
        /// GetComments runs when the list data-binds. DataKeyField fills DataKeys with each row's
        /// COMMENT_ID in item-index order, and item 0's key is DataKeys[0]. Flow layout renders the
        /// items without a surrounding table.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataList __BuildControlDataListComments() {
            System.Web.UI.WebControls.DataList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataList();
            this.DataListComments = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // The template is stored as a builder rather than as controls. Row controls exist only
            // after binding or after restoring from view state, and not at construction.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control4));
            @__ctrl.ID = "DataListComments";
            @__ctrl.DataKeyField = "COMMENT_ID";
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.RepeatLayout = System.Web.UI.WebControls.RepeatLayout.Flow;
            return @__ctrl;
        }
        
        /// <summary>
        /// A plain Image causes no postback. It serves only as the click target that the popup
        /// extender watches, found through its ID ImageInsert.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Image __BuildControlImageInsert() {
            System.Web.UI.WebControls.Image @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Image();
            this.ImageInsert = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageInsert";
            @__ctrl.ImageUrl = "~/Images/insert.gif";
            @__ctrl.Attributes["style"] = "margin: 0pt 4pt;";
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// An ImageButton posts the form back and raises Click, which is wired to
        /// Button_Delete_Click in Comments. The alternate text comes from the Delete resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlButton_Delete() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            this.Button_Delete = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Delete";
            @__ctrl.ImageUrl = "images/delete.gif";
            @__ctrl.Attributes["style"] = "margin: 0pt 4pt;";
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// PostBackUrl holds a javascript: URL that calls the page script ChangeAllCheckBoxStates
        /// with true. A click therefore runs that script in the browser instead of posting to
        /// another page, and no server Click handler is attached.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlImageCheckAll() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            this.ImageCheckAll = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageCheckAll";
            @__ctrl.ImageUrl = "images/checkall.gif";
            @__ctrl.PostBackUrl = "javascript:ChangeAllCheckBoxStates(true);";
            @__ctrl.Attributes["style"] = "margin: 0pt 4pt;";
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Check All"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Same arrangement as the check-all button, but it passes false to
        /// ChangeAllCheckBoxStates.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlImageUncheckAll() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            this.ImageUncheckAll = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageUncheckAll";
            @__ctrl.ImageUrl = "images/uncheckall.gif";
            @__ctrl.PostBackUrl = "javascript:ChangeAllCheckBoxStates(false);";
            @__ctrl.Attributes["style"] = "margin: 0pt 4pt;";
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Uncheck All"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the type list, taken from the Type resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelTypeList() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelTypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelTypeList";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// No items or data source are set here, so the list renders empty unless code in Comments
        /// fills TypeList.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlTypeList() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.TypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TypeList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the category list, taken from the Category resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelCategoryList() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelCategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelCategoryList";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Like TypeList, this list starts with no items, and CategoryList is the member through
        /// which it is filled and read.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlCategoryList() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.CategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CategoryList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption shown above the comment box, taken from the Comment resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelComment() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelComment = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelComment";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Comment"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// The multi-line text area for the new comment, fixed at 600 by 100 pixels. Its entered
        /// value is read through the Description member.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlDescription() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Description = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Description";
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(600, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Pixel);
            return @__ctrl;
        }
        
        /// <summary>
        /// The Save button posts back to Button_Save_Click in Comments.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlButton_Save() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // Disabling the button on click blocks a second click while the request is in flight.
            @__ctrl.OnClientClick = "this.disabled=true";
            // A disabled submit input would not send its own name, so the server could not tell
            // which button fired. With UseSubmitBehavior false, the postback goes through the
            // __doPostBack script appended after OnClientClick and names the button in
            // __EVENTTARGET. Click still fires even though the button is already disabled.
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// This is the UpdatePanel's content. UpdatePanel instantiates its ContentTemplate once, so
        /// these controls can be stored straight into members such as TypeList and Description,
        /// unlike the per-row DataList controls. The literal text opens and closes a grey one-cell
        /// table around the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control10(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            System.Web.UI.LiteralControl @__ctrl1;
            @__ctrl1 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl1.Text = "\r\n        <table bgcolor=#F0F0F0>\r\n          <tr>\r\n            <td style=\"width: 300px\">\r\n            ";
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControlLabelTypeList();
            @__parser.AddParsedSubObject(@__ctrl2);
            System.Web.UI.WebControls.DropDownList @__ctrl3;
            @__ctrl3 = this.__BuildControlTypeList();
            @__parser.AddParsedSubObject(@__ctrl3);
            System.Web.UI.LiteralControl @__ctrl4;
            @__ctrl4 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__ctrl4.Text = "<br />\r\n            ";
            System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControlLabelCategoryList();
            @__parser.AddParsedSubObject(@__ctrl5);
            System.Web.UI.WebControls.DropDownList @__ctrl6;
            @__ctrl6 = this.__BuildControlCategoryList();
            @__parser.AddParsedSubObject(@__ctrl6);
            System.Web.UI.LiteralControl @__ctrl7;
            @__ctrl7 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__ctrl7.Text = "<br />\r\n            ";
            System.Web.UI.WebControls.Label @__ctrl8;
            @__ctrl8 = this.__BuildControlLabelComment();
            @__parser.AddParsedSubObject(@__ctrl8);
            System.Web.UI.LiteralControl @__ctrl9;
            @__ctrl9 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__ctrl9.Text = "\r\n            ";
            System.Web.UI.WebControls.TextBox @__ctrl10;
            @__ctrl10 = this.__BuildControlDescription();
            @__parser.AddParsedSubObject(@__ctrl10);
            System.Web.UI.LiteralControl @__ctrl11;
            @__ctrl11 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__ctrl11.Text = "<br />\r\n            ";
            System.Web.UI.WebControls.Button @__ctrl12;
            @__ctrl12 = this.__BuildControlButton_Save();
            @__parser.AddParsedSubObject(@__ctrl12);
            System.Web.UI.LiteralControl @__ctrl13;
            @__ctrl13 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__ctrl13.Text = "\r\n            </td>\r\n          </tr>\r\n        </table>\r\n    ";
        }
        
        /// <summary>
        /// UpdateMode Always refreshes this panel on every asynchronous postback, not just those it
        /// triggers. The Save button inside it posts back asynchronously because children act as
        /// triggers by default. UpdatePanel needs a ScriptManager on the hosting page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.UpdatePanel __BuildControlUpdatePanelNewComment() {
            System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanelNewComment = @__ctrl;
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control10));
            @__ctrl.ID = "UpdatePanelNewComment";
            @__ctrl.UpdateMode = System.Web.UI.UpdatePanelUpdateMode.Always;
            return @__ctrl;
        }
        
        /// <summary>
        /// The panel is hidden with a CSS display:none style rather than Visible = false. It is
        /// still rendered into the HTML, so the popup extender has an element to show on the
        /// client.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlNewComment() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.pnlNewComment = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ID = "pnlNewComment";
            @__ctrl.Attributes["style"] = "display:none";
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            System.Web.UI.LiteralControl @__ctrl1;
            @__ctrl1 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl1.Text = "\r\n    ";
            System.Web.UI.UpdatePanel @__ctrl2;
            @__ctrl2 = this.__BuildControlUpdatePanelNewComment();
            @__parser.AddParsedSubObject(@__ctrl2);
            System.Web.UI.LiteralControl @__ctrl3;
            @__ctrl3 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__ctrl3.Text = "\r\n  ";
            return @__ctrl;
        }
        
        /// <summary>
        /// Links the insert image to the hidden panel by their IDs, ImageInsert and pnlNewComment.
        /// Renaming either control without updating these strings breaks the popup. Position Right
        /// places the panel to the right of the image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.PopupControlExtender __BuildControlpopupextNewComment() {
            AjaxControlToolkit.PopupControlExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.PopupControlExtender();
            this.popupextNewComment = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "popupextNewComment";
            @__ctrl.TargetControlID = "ImageInsert";
            @__ctrl.PopupControlID = "pnlNewComment";
            @__ctrl.Position = AjaxControlToolkit.PopupControlPopupPosition.Right;
            // CommitProperty names the property on the target control that receives a value
            // committed from the popup.
            @__ctrl.CommitProperty = "value";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds a red label that starts hidden. EnableTheming is off so page themes cannot
        /// restyle it, and ForeColor is set after ApplyStyleSheetSkin so the red overrides any
        /// stylesheet skin colour.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the top-level children to this control. The order of the AddParsedSubObject calls
        /// is the page order: data source (which renders nothing), comment list, insert image,
        /// delete, check-all and uncheck-all buttons, popup panel, extender, and error label.
        /// Literal controls carry the whitespace and line breaks between them.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(comments_ascx __ctrl) {
            System.Web.UI.WebControls.ObjectDataSource @__ctrl1;
            @__ctrl1 = this.__BuildControlObjectDataSource1();
            System.Web.UI.IParserAccessor @__parser;
            @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            System.Web.UI.LiteralControl @__ctrl2;
            @__ctrl2 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__ctrl2.Text = "\r\n\r\n  ";
            System.Web.UI.WebControls.DataList @__ctrl3;
            @__ctrl3 = this.__BuildControlDataListComments();
            @__parser.AddParsedSubObject(@__ctrl3);
            System.Web.UI.LiteralControl @__ctrl4;
            @__ctrl4 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__ctrl4.Text = "\r\n  <br />\r\n  ";
            System.Web.UI.WebControls.Image @__ctrl5;
            @__ctrl5 = this.__BuildControlImageInsert();
            @__parser.AddParsedSubObject(@__ctrl5);
            System.Web.UI.LiteralControl @__ctrl6;
            @__ctrl6 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__ctrl6.Text = "\r\n  ";
            System.Web.UI.WebControls.ImageButton @__ctrl7;
            @__ctrl7 = this.__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl7);
            System.Web.UI.LiteralControl @__ctrl8;
            @__ctrl8 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__ctrl8.Text = "\r\n  ";
            System.Web.UI.WebControls.ImageButton @__ctrl9;
            @__ctrl9 = this.__BuildControlImageCheckAll();
            @__parser.AddParsedSubObject(@__ctrl9);
            System.Web.UI.LiteralControl @__ctrl10;
            @__ctrl10 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__ctrl10.Text = "\r\n  ";
            System.Web.UI.WebControls.ImageButton @__ctrl11;
            @__ctrl11 = this.__BuildControlImageUncheckAll();
            @__parser.AddParsedSubObject(@__ctrl11);
            System.Web.UI.LiteralControl @__ctrl12;
            @__ctrl12 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__ctrl12.Text = "\r\n  ";
            System.Web.UI.WebControls.Panel @__ctrl13;
            @__ctrl13 = this.__BuildControlpnlNewComment();
            @__parser.AddParsedSubObject(@__ctrl13);
            System.Web.UI.LiteralControl @__ctrl14;
            @__ctrl14 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__ctrl14.Text = "\r\n  ";
            AjaxControlToolkit.PopupControlExtender @__ctrl15;
            @__ctrl15 = this.__BuildControlpopupextNewComment();
            @__parser.AddParsedSubObject(@__ctrl15);
            System.Web.UI.LiteralControl @__ctrl16;
            @__ctrl16 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__ctrl16.Text = "\r\n\r\n";
            System.Web.UI.WebControls.Label @__ctrl17;
            @__ctrl17 = this.__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl17);
            System.Web.UI.LiteralControl @__ctrl18;
            @__ctrl18 = new System.Web.UI.LiteralControl();
            @__parser.AddParsedSubObject(@__ctrl18);
            @__ctrl18.Text = "<br />\r\n";
        }
        
        /// <summary>
        /// Called by the framework before Init. The base runs first, then the shared string
        /// resource is attached at offset 0, and only then is the control tree built, so every
        /// member assigned by the builders exists before any page event in Comments runs.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(comments_ascx.__stringResource, 0);
            this.__BuildControlTree(this);
        }
    }
}
