/*
 * Builds the server controls of the email page at ~/EmailPage.aspx on top of EmailPage. The page
 * shows read-only date and sender boxes, editable To, CC and subject boxes, a rich-text body in a
 * tab, an attachment list and a row of action buttons, plus a collapsible panel with more actions.
 * FrameworkInitialize sets the master page, theme and culture, then registers a content template
 * for ContentPlaceHolder1. When the master instantiates that template, __BuildControlContent1
 * calls one builder per control in markup order; each builder stores its control in the matching
 * page field, applies skins, sets properties and wires Click handlers. Attachment rows get their
 * text from data-binding handlers that read ATTACHMENT_* columns of each row's data item, and two
 * static fields share the file dependency list across all instances.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Caching;
    using System.Web.DynamicData;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using AjaxControlToolkit;
    using FredCK.FCKeditorV2;

    
    /// <summary>
    /// Page class for EmailPage.aspx. It derives from EmailPage and assigns control fields that
    /// this class does not declare, so they come from that base. Implementing IHttpHandler lets the
    /// runtime hand requests straight to ProcessRequest.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class emailpage_aspx : EmailPage, System.Web.IHttpHandler {
        
        /// <summary>
        /// Static, so every instance in the application domain shares it. It stays false until a
        /// constructor has stored the dependency list.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Dependency list in the form returned by GetWrappedFileDependencies. The constructor
        /// writes it once, and FrameworkInitialize reads it on every request.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// Sets the page's app-relative path, fills the shared dependency list on first use, and
        /// raises the request timeout.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public emailpage_aspx() {
            // Set on every instance before anything else. The page resolves ~ and relative URLs
            // against this path.
            this.AppRelativeVirtualPath = "~/EmailPage.aspx";
            // Only instances that find the flag still false run this block. Later instances reuse
            // the stored list, because the six paths are fixed.
            if ((emailpage_aspx.@__initialized == false)) {
                // The array lists the page markup, its master page, the user control placed on the
                // page, and the code file behind each. Its size of 6 matches the six assignments
                // below, so adding a dependency means raising the size as well.
                global::System.String[] @fileDependencies = new global::System.String[6];
                @fileDependencies[0] = "~/EmailPage.aspx";
                @fileDependencies[1] = "~/Navigation.master";
                @fileDependencies[2] = "~/Navigation.master.cs";
                @fileDependencies[3] = "~/EmailPage.aspx.cs";
                @fileDependencies[4] = "~/ListHeader.ascx";
                @fileDependencies[5] = "~/ListHeader.ascx.cs";
                // Converts the virtual paths into the object that FrameworkInitialize later passes
                // to AddWrappedFileDependencies.
                emailpage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(@fileDependencies);
                // Set only after the list is stored. If GetWrappedFileDependencies throws, the
                // flag stays false and the next instance tries again.
                emailpage_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds. 30,000,000 seconds is about 347 days (30,000,000 /
            // 86,400 ≈ 347.2), so in practice the timeout will not cut off long work in this
            // page's handlers. ASP.NET applies this limit only when debug compilation is off.
            this.Server.ScriptTimeout = 30000000;
        }
        
        #line hidden
        /// <summary>
        /// Creates the list header user control and stores it in ListHeader1. Instead of setting
        /// TemplateControl, it calls InitializeAsUserControl with the page, which prepares the user
        /// control's own contents; the ID is assigned after that call.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private listheader_ascx @__BuildControlListHeader1() {
            listheader_ascx @__ctrl;
            @__ctrl = new listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Message label, red and hidden when built. It renders nothing until page code sets
        /// Visible to true and supplies Text. Theming is turned off after the stylesheet skin is
        /// applied, so the page's Basic theme cannot restyle it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = global::System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Caption for the date box. The same pattern (resource lookup into Text) is used by the
        /// From, To, CC, Attachments and button captions below.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_Date() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_Date";
            // Text comes from the global resource class Resource under key Date, converted with
            // the current culture. If the lookup returns null, Convert.ToString yields an empty
            // caption rather than throwing.
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Date box: skinned by SkinID and disabled for display only.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            // SkinID must be set before ApplyStyleSheetSkin, because the skin applied is the one
            // matching SkinID at that moment. Set afterwards, the DateTextBox skin would not be
            // used.
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Date";
            // Disabled inputs are not posted back by browsers, so the user cannot change this box.
            // Whatever it shows must be put there by server code.
            @__ctrl.Enabled = false;
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_From() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_From = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_From";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "From"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Sender box, disabled like Date, so it is shown but neither edited nor posted back by the
        /// browser.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlFrom() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.From = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "From";
            @__ctrl.Enabled = false;
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_To() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_To = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_To";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "To"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Recipient box, left enabled so addresses can be typed. CC and Subject below are built
        /// the same way.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlTo() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.To = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "To";
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_CC() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_CC = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_CC";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "CC"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCC() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CC = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CC";
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Subject caption. It receives a parsed &amp;nbsp; literal and then a resource string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_Subject() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_Subject = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_Subject";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // A Label takes a parsed literal child as its Text. The assignment on the next line
            // then replaces it, so only the EmailSubject resource text is shown.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "EmailSubject"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlSubject() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Subject = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Subject";
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Hidden carrier box: zero width and height with no border. Theming is off so a theme skin
        /// cannot give it a size again. It still renders as an input inside the form, so its text
        /// goes to the server with every post.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlReplyText() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.ReplyText = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ReplyText";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None;
            @__ctrl.EnableTheming = false;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Built the same way as ReplyText. The two differ only in ID and in the page field they
        /// are stored in.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlForwardText() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.ForwardText = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ForwardText";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(0D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None;
            @__ctrl.EnableTheming = false;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Rich-text editor for the message body, 600 by 400 pixels. BasePath points the editor at
        /// the FCKeditor folder under the site root. It is created only when the tab panel
        /// instantiates its content template, so the Body field stays null until then.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private FredCK.FCKeditorV2.FCKeditor @__BuildControlBody() {
            FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new FredCK.FCKeditorV2.FCKeditor();
            this.Body = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(600D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ID = "Body";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(400D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BasePath = "~/FCKeditor/";
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Content template of the Body tab: a whitespace literal, the editor, then another
        /// whitespace literal. It runs each time the TabPanel instantiates its ContentTemplate.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));
            FredCK.FCKeditorV2.FCKeditor @__ctrl1 = this.@__BuildControlBody();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
        }
        
        #line hidden
        /// <summary>
        /// The single tab of the container. Its content is passed as a template to be built later,
        /// not built here. The header text is the Body resource string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.TabPanel @__BuildControlTabPanelBody() {
            AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new AjaxControlToolkit.TabPanel();
            this.TabPanelBody = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // Wraps __BuildControl__control2 so the TabPanel can call it when it creates its
            // content.
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            @__ctrl.ID = "TabPanelBody";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Body"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Container holding the one Body tab. The literals around the tab come from the whitespace
        /// in the markup layout.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.TabContainer @__BuildControlTabContainer1() {
            AjaxControlToolkit.TabContainer @__ctrl;
            @__ctrl = new AjaxControlToolkit.TabContainer();
            this.TabContainer1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TabContainer1";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            AjaxControlToolkit.TabPanel @__ctrl1 = this.@__BuildControlTabPanelBody();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Caption for the attachment area, taken from the Attachments resource key.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel_Attachments() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label_Attachments = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_Attachments";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Attachments"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Hidden at build time, together with the add button below. Page code must make both
        /// visible before files can be picked and added.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.FileUpload @__BuildControlFileUpload_Attachment() {
            System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.FileUpload();
            this.FileUpload_Attachment = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "FileUpload_Attachment";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Click goes to Button_Attachment_Add_Click on the page. While Visible is false, the
        /// button is not rendered.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Attachment_Add() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Attachment_Add = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Attachment_Add";
            @__ctrl.Visible = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Attachment_Add_Click);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Select parameter nID, read from the query string field ID and typed Int32. For a request
        /// to EmailPage.aspx?ID=42, the select method receives nID = 42.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.QueryStringParameter @__BuildControl__control4() {
            System.Web.UI.WebControls.QueryStringParameter @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.QueryStringParameter();
            @__ctrl.Name = "nID";
            @__ctrl.QueryStringField = "ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Adds that single parameter to the data source's SelectParameters.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control3(System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            System.Web.UI.WebControls.QueryStringParameter @__ctrl1 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl1);
        }
        
        #line hidden
        /// <summary>
        /// Delete parameter named ATTACHMENT_ID, typed Int32. The name matches the grid's
        /// DataKeyNames entry, and the grid's key values are matched to delete parameters by name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Parameter @__BuildControl__control6() {
            System.Web.UI.WebControls.Parameter @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Parameter();
            @__ctrl.Name = "ATTACHMENT_ID";
            @__ctrl.Type = System.TypeCode.Int32;
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control5(System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            System.Web.UI.WebControls.Parameter @__ctrl1 = this.@__BuildControl__control6();
            @__ctrl.Add(@__ctrl1);
        }
        
        #line hidden
        /// <summary>
        /// Attachment data source. It calls GetEmailAttachments on type GLOBAL for reading and
        /// DeleteAttachment for deleting, using the parameter collections filled below.
        /// ObjectDataSource resolves the type and method names by reflection at run time, so
        /// renaming either method breaks this page without a compile error.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSource1() {
            System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "GetEmailAttachments";
            @__ctrl.TypeName = "GLOBAL";
            @__ctrl.DeleteMethod = "DeleteAttachment";
            this.@__BuildControl__control3(@__ctrl.SelectParameters);
            this.@__BuildControl__control5(@__ctrl.DeleteParameters);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Literal with one data-bound slot. __DataBind__control10 fills it when the row binds.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control10() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control10);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// BindingContainer is the grid row, which supplies its data item through
        /// IDataItemContainer. ATTACHMENT_CONTENTTYPE is HTML-encoded before output, so characters
        /// such as &lt; and &amp; appear as text rather than markup.
        /// </summary>
        public void @__DataBind__control10(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENT_CONTENTTYPE"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        #line hidden
        /// <summary>
        /// Item template for the Type column, containing only the bound literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control10();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        #line hidden
        /// <summary>
        /// Type column. The template builder gets null as its value-extraction method, so this
        /// column gives no values back for updates. SortExpression names the column used when
        /// sorting by it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control8() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control9), null);
            @__ctrl.SortExpression = "ATTACHMENT_CONTENTTYPE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Bound literal for the file name shown inside the download link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control14() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control14);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// HTML-encodes the file name from the row. For example, a stored name a&lt;b&gt;.txt is
        /// written as a&amp;lt;b&amp;gt;.txt.
        /// </summary>
        public void @__DataBind__control14(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.SetDataBoundString(0, global::System.Web.HttpUtility.HtmlEncode(global::System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENT_FILENAME"), global::System.Globalization.CultureInfo.CurrentCulture)));
        }
        
        #line hidden
        /// <summary>
        /// Server-side anchor whose text is the file name literal. Each grid row gets its own copy,
        /// and the row acts as naming container, which keeps the client IDs of the DownloadFileLink
        /// anchors distinct.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor @__BuildControl__control13() {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "DownloadFileLink";
            System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control14();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control13);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Builds the link target from ATTACHMENT_ID; a row with ID 17 gets href
        /// DownloadFile.aspx?ID=17. The inner literal binds as a child of this anchor in the same
        /// row, so the link text and href come from the same data item.
        /// </summary>
        public void @__DataBinding__control13(object sender, System.EventArgs e) {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl = ((System.Web.UI.HtmlControls.HtmlAnchor)(sender));
            System.Web.UI.IDataItemContainer Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            @__ctrl.HRef = global::System.Convert.ToString(global::System.Convert.ToString(("DownloadFile.aspx?ID=" + global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENT_ID"))), global::System.Globalization.CultureInfo.CurrentCulture);
        }
        
        #line hidden
        /// <summary>
        /// Item template for the file name column: whitespace, the download anchor, then
        /// whitespace.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  \t\t\t"));
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1 = this.@__BuildControl__control13();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      "));
        }
        
        #line hidden
        /// <summary>
        /// File name column. It uses the same null value extraction as the Type column and sorts on
        /// ATTACHMENT_FILENAME.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control11() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12), null);
            @__ctrl.SortExpression = "ATTACHMENT_FILENAME";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Filename"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Bound literal for the size column, filled by __DataBind__control17.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.DataBoundLiteralControl @__BuildControl__control17() {
            System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBind__control17);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Converts ATTACHMENT_FILESIZE to UInt32 and passes it to GLOBAL.FormatSize with 0 as the
        /// second argument, then writes the result as the cell text.
        /// </summary>
        public void @__DataBind__control17(object sender, System.EventArgs e) {
            System.Web.UI.DataBoundLiteralControl @__ctrl = ((System.Web.UI.DataBoundLiteralControl)(sender));
            System.Web.UI.IDataItemContainer Container = ((System.Web.UI.IDataItemContainer)(@__ctrl.BindingContainer));
            // Convert.ToUInt32 returns 0 for null and throws InvalidCastException for DBNull. It
            // throws OverflowException for a negative size or one above 4,294,967,295, and
            // FormatException for a non-numeric string.
            @__ctrl.SetDataBoundString(0, global::System.Convert.ToString(global::GLOBAL.FormatSize(global::System.Convert.ToUInt32(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "ATTACHMENT_FILESIZE")), ((uint)(0))), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        #line hidden
        /// <summary>
        /// Item template for the size column, containing only the bound literal.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(System.Web.UI.Control @__ctrl) {
            System.Web.UI.DataBoundLiteralControl @__ctrl1 = this.@__BuildControl__control17();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        #line hidden
        /// <summary>
        /// Size column, sorting on ATTACHMENT_FILESIZE with the Filesize resource as header text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control15() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16), null);
            @__ctrl.SortExpression = "ATTACHMENT_FILESIZE";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Filesize"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Adds the three columns in display order: type, file name with download link, and size.
        /// Reordering these Add calls reorders the grid's columns.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control7(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            System.Web.UI.WebControls.TemplateField @__ctrl1 = this.@__BuildControl__control8();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.TemplateField @__ctrl2 = this.@__BuildControl__control11();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.TemplateField @__ctrl3 = this.@__BuildControl__control15();
            @__ctrl.Add(@__ctrl3);
        }
        
        #line hidden
        /// <summary>
        /// Attachment grid. The header row is hidden, so the column header texts are not shown and
        /// no sort links appear. Rows are paged 50 at a time.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView_Attachments() {
            System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView_Attachments = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView_Attachments";
            @__ctrl.ShowHeader = false;
            @__ctrl.AutoGenerateColumns = false;
            System.Web.UI.WebControls.GridView @__tmp1 = @__ctrl;
            global::System.String[] @__tmp = new global::System.String[1];
            @__tmp[0] = "ATTACHMENT_ID";
            // DataKeyNames keeps each row's ATTACHMENT_ID in DataKeys. This is the value a row
            // delete passes to the ATTACHMENT_ID delete parameter.
            @__tmp1.DataKeyNames = @__tmp;
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            @__ctrl.GridLines = System.Web.UI.WebControls.GridLines.None;
            @__ctrl.PageSize = 50;
            this.@__BuildControl__control7(@__ctrl.Columns);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Reply button wired to Button_Reply_Click. The Forward and Send buttons below follow the
        /// same pattern with their own handlers.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Reply() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Reply = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Reply";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Reply"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Reply_Click);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Forward() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Forward = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Forward";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Forward"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Forward_Click);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Send() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Send = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Send";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Send"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Send_Click);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Save button. It is the only action button with client-side script attached.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // The browser disables the button on the first click to stop repeated saves. With
            // UseSubmitBehavior false, the button posts back through script with its own ID as the
            // event target. A disabled submit button would be left out of the post, and the server
            // would then not raise Click.
            @__ctrl.OnClientClick = "this.disabled=true";
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Delete button, hidden at build time, so page code must show it before it can be used.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Delete";
            @__ctrl.Visible = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Delete_Click);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Bold caption for the collapsible section. Theming is off so the Basic theme keeps
        /// neither its colour nor weight from applying.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelUpdate() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelUpdate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            ((global::System.Web.UI.WebControls.WebControl)(@__ctrl)).Font.Bold = true;
            @__ctrl.ForeColor = global::System.Drawing.Color.FromArgb(129, 0, 0);
            @__ctrl.ID = "LabelUpdate";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Starts with expand.gif, which matches the extender's CollapsedImage because the section
        /// starts collapsed; the extender swaps the image on each toggle. The tooltip reuses the
        /// Update resource text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton @__BuildControlImageExpandCollapse() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            this.ImageExpandCollapse = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageExpandCollapse";
            @__ctrl.ImageUrl = "~/images/expand.gif";
            @__ctrl.ToolTip = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Update"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Clickable header of the collapsible section. The extender uses this panel as both its
        /// expand and collapse control, so each click on it toggles PanelUpdate.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanel0() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.Panel0 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Panel0";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" \r\n  "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabelUpdate();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.ImageButton @__ctrl2 = this.@__BuildControlImageExpandCollapse();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// The resource key here is Create Ticket, with a space. The resource file entry must match
        /// it exactly, or the button caption comes out empty.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_CreateTicket() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_CreateTicket = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_CreateTicket";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Create Ticket"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_CreateTicket_Click);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_CreateJob() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_CreateJob = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_CreateJob";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "CreateJob"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_CreateJob_Click);
            return @__ctrl;
        }
        
        #line hidden
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_InsertFaq() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_InsertFaq = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_InsertFaq";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "InsertFaq"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_InsertFaq_Click);
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Body of the collapsible section, holding the create-ticket, create-job and insert-FAQ
        /// buttons in that order, followed by a line break.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelUpdate() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelUpdate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "PanelUpdate";
            @__ctrl.CssClass = "FixCollapsiblePanelInitialState";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            System.Web.UI.WebControls.Button @__ctrl1 = this.@__BuildControlButton_CreateTicket();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            System.Web.UI.WebControls.Button @__ctrl2 = this.@__BuildControlButton_CreateJob();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            System.Web.UI.WebControls.Button @__ctrl3 = this.@__BuildControlButton_InsertFaq();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Links the section parts by server ID: PanelUpdate is shown or hidden, Panel0 toggles it,
        /// and ImageExpandCollapse displays the state. The section starts collapsed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CollapsiblePanelExtender @__BuildControlCollapsiblePanelExtender1() {
            AjaxControlToolkit.CollapsiblePanelExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CollapsiblePanelExtender();
            this.CollapsiblePanelExtender1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CollapsiblePanelExtender1";
            // The IDs are looked up in the extender's naming container. All four controls are
            // built in the same content template, so renaming any of them means updating the
            // matching string here.
            @__ctrl.TargetControlID = "PanelUpdate";
            @__ctrl.ExpandControlID = "Panel0";
            @__ctrl.CollapseControlID = "Panel0";
            @__ctrl.Collapsed = true;
            @__ctrl.ImageControlID = "ImageExpandCollapse";
            @__ctrl.ExpandedImage = "~/images/collapse.gif";
            @__ctrl.CollapsedImage = "~/images/expand.gif";
            // Stops clicks on Panel0, including the image button inside it, from posting the page
            // back; the toggle happens only in the browser.
            @__ctrl.SuppressPostBack = true;
            return @__ctrl;
        }
        
        #line hidden
        /// <summary>
        /// Fills ContentPlaceHolder1 in markup order: header, message label, the date, from, to, CC
        /// and subject rows, the two hidden boxes, the body tabs, attachment upload and grid,
        /// action buttons, and the collapsible section. The literal strings are the markup between
        /// controls. The order of AddParsedSubObject calls is the render order, so moving a call
        /// moves the control on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            listheader_ascx @__ctrl1 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControlLabel_Date();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            System.Web.UI.WebControls.TextBox @__ctrl4 = this.@__BuildControlDate();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl5 = this.@__BuildControlLabel_From();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            System.Web.UI.WebControls.TextBox @__ctrl6 = this.@__BuildControlFrom();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl7 = this.@__BuildControlLabel_To();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            System.Web.UI.WebControls.TextBox @__ctrl8 = this.@__BuildControlTo();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl9 = this.@__BuildControlLabel_CC();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            System.Web.UI.WebControls.TextBox @__ctrl10 = this.@__BuildControlCC();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl11 = this.@__BuildControlLabel_Subject();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" "));
            System.Web.UI.WebControls.TextBox @__ctrl12 = this.@__BuildControlSubject();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.TextBox @__ctrl13 = this.@__BuildControlReplyText();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.TextBox @__ctrl14 = this.@__BuildControlForwardText();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n\r\n  "));
            AjaxControlToolkit.TabContainer @__ctrl15 = this.@__BuildControlTabContainer1();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n\r\n  "));
            System.Web.UI.WebControls.Label @__ctrl16 = this.@__BuildControlLabel_Attachments();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            System.Web.UI.WebControls.FileUpload @__ctrl17 = this.@__BuildControlFileUpload_Attachment();
            @__parser.AddParsedSubObject(@__ctrl17);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl18 = this.@__BuildControlButton_Attachment_Add();
            @__parser.AddParsedSubObject(@__ctrl18);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            // The data source is placed just before the grid. As a non-visual control, it renders
            // no markup of its own.
            System.Web.UI.WebControls.ObjectDataSource @__ctrl19 = this.@__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl19);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.GridView @__ctrl20 = this.@__BuildControlGridView_Attachments();
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl21 = this.@__BuildControlButton_Reply();
            @__parser.AddParsedSubObject(@__ctrl21);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl22 = this.@__BuildControlButton_Forward();
            @__parser.AddParsedSubObject(@__ctrl22);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl23 = this.@__BuildControlButton_Send();
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl24 = this.@__BuildControlButton_Save();
            @__parser.AddParsedSubObject(@__ctrl24);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Button @__ctrl25 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__ctrl25);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Panel @__ctrl26 = this.@__BuildControlPanel0();
            @__parser.AddParsedSubObject(@__ctrl26);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <div style=\"margin: 2pt 0pt;\">\r\n  "));
            System.Web.UI.WebControls.Panel @__ctrl27 = this.@__BuildControlPanelUpdate();
            @__parser.AddParsedSubObject(@__ctrl27);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  </div>\r\n  "));
            AjaxControlToolkit.CollapsiblePanelExtender @__ctrl28 = this.@__BuildControlCollapsiblePanelExtender1();
            @__parser.AddParsedSubObject(@__ctrl28);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        #line hidden
        /// <summary>
        /// Applies page-level settings before any content exists: the master page, the Basic theme,
        /// event validation off, and view state never encrypted. InitializeCulture runs before the
        /// content template is registered and instantiated, so the resource lookups in the builders
        /// see the page's culture.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(emailpage_aspx @__ctrl) {
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            this.InitializeCulture();
            // The master page instantiates this template into its placeholder with this ID, so the
            // name must match a ContentPlaceHolder in Navigation.master.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        #line hidden
        /// <summary>
        /// Order matters here. The base call comes first, then the control tree is built so every
        /// control exists before Init and view state loading. Last, the shared dependency list from
        /// the constructor is added to the response.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(emailpage_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed constant as this page type's hash. The page framework reads it through
        /// this override, and nothing in this class computes it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -140215388;
        }
        
        /// <summary>
        /// Passes the request unchanged to the base Page pipeline, which runs the control tree
        /// built above through its lifecycle.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
