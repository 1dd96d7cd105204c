/*
 * Builds the comment page's controls on top of CommentPage: a read-only date box, a multiline
 * description box, a Save button wired to Button_Save_Click and a hidden red message label, all
 * placed into ContentPlaceHolder1 of Navigation.master. The constructor records the page path and
 * wraps the list of files the page depends on, once per process, holding it in static fields.
 * FrameworkInitialize then builds the control tree and attaches those cached dependencies to the
 * instance. Each build method creates one control, stores it in the matching page field so
 * CommentPage code can reach it, applies the stylesheet skin and sets its ID and properties, and
 * __BuildControlContent1 calls them in render order with literal HTML between them.
 */
namespace ASP
{
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;

    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class commentpage_aspx : CommentPage, System.Web.IHttpHandler {
        
        /// <summary>
        /// Set after the first constructor run, so the dependency list is wrapped once and shared
        /// by every later instance of the page.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Wrapped dependency list built by the first constructor run and attached to each instance
        /// in FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;

        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public commentpage_aspx() {
            this.AppRelativeVirtualPath = "~/CommentPage.aspx";
            if ((commentpage_aspx.__initialized == false)) {
                string[] dependencies = new string[] {
                        "~/CommentPage.aspx",
                        "~/Navigation.master",
                        "~/Navigation.master.cs",
                        "~/CommentPage.aspx.cs"};
                commentpage_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                commentpage_aspx.__initialized = true;
            }
            // Applies the page's request timeout on every construction;
            // HttpServerUtility.ScriptTimeout is measured in seconds.
            this.Server.ScriptTimeout = 30000000;
        }
        
        #region Control Tree
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelDate() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Assigning the page field before returning lets CommentPage code read and set this
            // control; every build method below follows the same pattern.
            this.LabelDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LabelDate";
            // Caption comes from the global resource class Resource, key Date, converted with the
            // current culture so it follows whatever InitializeCulture selected.
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Date";
            // Read-only, so the date is displayed but the user cannot type into it.
            @__ctrl.ReadOnly = true;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabelDescription() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelDescription = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LabelDescription";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Description"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControlDescription() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Description = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Description";
            // Sized 400 by 100 pixels and set to multiline so longer descriptions wrap inside the
            // box.
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(100D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(400D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlButton_Save() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Button_Save";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            // Hooks the Save click to Button_Save_Click in CommentPage; without this line the
            // button posts back but no handler runs.
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            // Keeps the Basic theme's skins from being applied to this label, so the red fore
            // colour set below stays in effect.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            // Starts hidden and renders only after some handler sets Visible to true.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlContent1(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // The order of these calls is the render order: the literal markup between controls
            // supplies the spacing and line breaks, so moving a call moves that control on the
            // page.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControlLabelDate();
            @__parser.AddParsedSubObject(__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.TextBox __ctrl2 = this.__BuildControlDate();
            @__parser.AddParsedSubObject(__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label __ctrl3 = this.__BuildControlLabelDescription();
            @__parser.AddParsedSubObject(__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            System.Web.UI.WebControls.TextBox __ctrl4 = this.__BuildControlDescription();
            @__parser.AddParsedSubObject(__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  <br />\r\n  "));
            System.Web.UI.WebControls.Button __ctrl5 = this.__BuildControlButton_Save();
            @__parser.AddParsedSubObject(__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  "));
            System.Web.UI.WebControls.Label __ctrl6 = this.__BuildControlLabel1();
            @__parser.AddParsedSubObject(__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(commentpage_aspx __ctrl) {
            // MasterPageFile and Theme must be set before PreInit finishes, which is why they are
            // assigned while the tree is being built.
            this.MasterPageFile = "~/Navigation.master";
            // Turns off postback event validation for this page and never encrypts its view state.
            this.EnableEventValidation = false;
            this.Theme = "Basic";
            this.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Runs before any control reads its caption from the resources, so those captions use
            // the culture chosen here.
            this.InitializeCulture();
            // The content is handed over as a template and is instantiated inside the master's
            // ContentPlaceHolder1 when the master builds its own controls.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(this.__BuildControlContent1));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        #endregion
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            // Base setup first, then the control tree, then the dependencies cached by the
            // constructor, which always runs before this method.
            base.FrameworkInitialize();
            this.__BuildControlTree(this);
            this.AddWrappedFileDependencies(commentpage_aspx.__fileDependencies);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            // Returns a constant, so every instance reports the same type hash.
            return -1812959230;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
