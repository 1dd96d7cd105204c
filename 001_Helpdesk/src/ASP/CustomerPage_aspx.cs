/*
 * Builds the customer editing page as a content page of the Navigation master: a header control, a
 * hidden red message label, a three-tab container and a save button. The constructor records, once
 * per type load, the markup and code files the page depends on, and FrameworkInitialize attaches
 * that shared list and then builds the control tree. Building is deferred: each tab's content is a
 * template whose builder method runs only when the tab instantiates it. Each builder stores its
 * new control in the matching field inherited from CustomerPage before returning it, and clicks on
 * the save button go to Button_Save_Click in that base class.
 */
namespace ASP {
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Drawing;
    using System.Data.SqlClient;
    using System.Security.Authentication;
    using System.Security.Cryptography;
    using System.Security.Cryptography.X509Certificates;
    using System.Resources;
    using System.Web;
    using System.Web.Caching;
    using System.Web.DynamicData;
    using System.Web.Hosting;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Xml.Xsl;

    /// <summary>
    /// Page handler type for ~/CustomerPage.aspx, layered on the CustomerPage class whose fields it
    /// fills and whose save handler it wires. Because it implements IHttpHandler, ASP.NET can hand
    /// requests straight to ProcessRequest.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class customerpage_aspx : global::CustomerPage, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Static, so shared by every instance of the page type: false until the first constructor
        /// has built the dependency list, then true for as long as the type stays loaded, which
        /// keeps later constructions from rebuilding it.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Wrapped form of the dependency paths, produced by GetWrappedFileDependencies and held as
        /// object; FrameworkInitialize passes it to AddWrappedFileDependencies on every instance,
        /// so it has to be set before any instance reaches that call.
        /// </summary>
        private static object @__fileDependencies;

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public customerpage_aspx() {
            // Each construction sets the virtual path and the timeout, but only the first fills
            // the shared list, which names the page markup and its code file, the master page and
            // its code file, and the three user controls with their code files.
            string[] dependencies;
            // Set on every instance because it is an instance property, even when the shared
            // dependency list already exists.
            this.AppRelativeVirtualPath = "~/CustomerPage.aspx";
            if ((customerpage_aspx.@__initialized == false)) {
                // Fixed length of 10, matching indices 0 through 9; a new dependency needs both a
                // larger size and a new index, or the assignment throws IndexOutOfRangeException.
                dependencies = new string[10];
                dependencies[0] = "~/CustomerPage.aspx.cs";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/Logging.ascx";
                dependencies[4] = "~/Comments.ascx";
                dependencies[5] = "~/Comments.ascx.cs";
                dependencies[6] = "~/Logging.ascx.cs";
                dependencies[7] = "~/ListHeader.ascx";
                dependencies[8] = "~/CustomerPage.aspx";
                dependencies[9] = "~/ListHeader.ascx.cs";
                // Stored before the flag is raised, so if this call throws, the flag stays false
                // and the next construction tries again.
                customerpage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                customerpage_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds, so 30,000,000 allows a request about 347 days
            // (30,000,000 / 86,400) before it times out; it is set on every construction, not only
            // the first.
            this.Server.ScriptTimeout = 30000000;
        }

        /// <summary>
        /// Creates the header user control, stores it in ListHeader1 and initializes it against the
        /// page before the ID is set; user controls get InitializeAsUserControl here instead of the
        /// TemplateControl and skin calls the plain web controls get.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Message label that starts hidden and red, so other code must set Visible to true for it
        /// to render. Theming is switched off on it so the page theme's skins do not replace these
        /// settings later.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            // Ties the control to this page, so URL resolution inside the control works relative
            // to this page.
            @__ctrl.TemplateControl = this;
            // Applies the stylesheet-theme skin before the properties below; each value assigned
            // afterwards overrides what the skin set.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            #line 11 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Label1";
            #line default
            #line hidden
            @__ctrl.ForeColor = global::System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Active flag checkbox whose caption comes from the global resource file Resource under
        /// key Active. If that key is missing, the lookup yields null and Convert.ToString turns it
        /// into an empty string, so the box shows no caption rather than failing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlActive() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.Active = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 17 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Active";
            #line default
            #line hidden
            #line 17 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            // CurrentCulture here only affects how Convert.ToString formats the value; the
            // language of the text is picked by the resource lookup from the UI culture.
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Active"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the name box. Its text is read from key Name when the Customer tab's
        /// template is instantiated, so the UI culture at that moment decides the language.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelName() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 19 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelName";
            #line default
            #line hidden
            #line 18 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Single-line text box for the customer name; no text or size is set on it, so its look
        /// comes only from the skins and theme.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlName() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Name = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 20 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Name";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the description box, read from resource key Description.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelDescription() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelDescription = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 22 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelDescription";
            #line default
            #line hidden
            #line 21 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Description"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Description box rendered as a multi-line text area fixed at 400 by 100 pixels; both
        /// sizes are in pixel units, so they do not grow with the font.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlDescription() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Description = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 24 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Description";
            #line default
            #line hidden
            #line 23 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(100D, global::System.Web.UI.WebControls.UnitType.Pixel);
            #line default
            #line hidden
            #line 23 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(400D, global::System.Web.UI.WebControls.UnitType.Pixel);
            #line default
            #line hidden
            #line 23 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.TextMode = global::System.Web.UI.WebControls.TextBoxMode.MultiLine;
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the first e-mail box; it uses the same key Email as the second caption, so
        /// both show the same text and changing that key changes both.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelEmail1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelEmail1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 26 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelEmail1";
            #line default
            #line hidden
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// First e-mail text box, reachable from the base class through Email1 once the Customer
        /// tab's template has run.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlEmail1() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Email1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 28 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Email1";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the second e-mail box, using the same Email key as LabelEmail1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelEmail2() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelEmail2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 30 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelEmail2";
            #line default
            #line hidden
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Second e-mail text box, held in Email2 and placed directly after its caption.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlEmail2() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Email2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 32 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Email2";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the type list, from resource key Type.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelTypeList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelTypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 34 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelTypeList";
            #line default
            #line hidden
            #line 33 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Type drop-down created empty: no items or data source are set here, so it shows nothing
        /// until other code fills TypeList.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlTypeList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.TypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 36 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "TypeList";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the category list, from resource key Category.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelCategoryList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelCategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 38 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelCategoryList";
            #line default
            #line hidden
            #line 37 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Category drop-down, also created empty and left for other code to fill through
        /// CategoryList.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlCategoryList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.CategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 40 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "CategoryList";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the priority list, from resource key Priority.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelPriorityList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelPriorityList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 42 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelPriorityList";
            #line default
            #line hidden
            #line 41 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Priority"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Priority drop-down, created empty like the other lists and stored in PriorityList.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlPriorityList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.PriorityList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 44 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "PriorityList";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the SLA list, from resource key SLA.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelSLA() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelSLA = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 46 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelSLA";
            #line default
            #line hidden
            #line 45 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "SLA"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// SLA drop-down, created empty and held in SlaList.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlSlaList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.SlaList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 48 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "SlaList";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the star rating, from resource key Rating.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelRating() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelRating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 50 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "LabelRating";
            #line default
            #line hidden
            #line 49 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Rating"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Star rating from the AJAX Control Toolkit, starting at 0 of a maximum of 5 stars. The
        /// four CSS class names decide how base, empty, filled and waiting stars are drawn; they
        /// have to be defined in the stylesheets for the stars to get those styles.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.Rating @__BuildControlRating() {
            global::AjaxControlToolkit.Rating @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.Rating();
            this.Rating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 56 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Rating";
            #line default
            #line hidden
            @__ctrl.CurrentRating = 0;
            @__ctrl.EmptyStarCssClass = "emptyRatingStar";
            @__ctrl.FilledStarCssClass = "filledRatingStar";
            @__ctrl.MaxRating = 5;
            @__ctrl.StarCssClass = "ratingStar";
            @__ctrl.WaitingStarCssClass = "savedRatingStar";
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace inside the rating tag, added as a literal child through IParserAccessor.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the Customer tab's content each time its template is instantiated. It builds every
        /// control through its builder and appends it to the container in markup order, with
        /// literal text between them. The order of AddParsedSubObject calls is the render order,
        /// and each caption-and-input pair ends with a line break, so moving a call moves that
        /// field on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 8 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControlActive();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 10 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControlLabelName();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 14 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__ctrl3 = this.@__BuildControlName();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 15 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl4 = this.@__BuildControlLabelDescription();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 19 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__ctrl5 = this.@__BuildControlDescription();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 21 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl6 = this.@__BuildControlLabelEmail1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 25 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__ctrl7 = this.@__BuildControlEmail1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 27 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl8 = this.@__BuildControlLabelEmail2();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 31 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__ctrl9 = this.@__BuildControlEmail2();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 33 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl10 = this.@__BuildControlLabelTypeList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl10);
            // Drop-down captions are joined to their lists by a non-breaking space, while text-box
            // captions get only whitespace.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            #line 35 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__ctrl11 = this.@__BuildControlTypeList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 37 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl12 = this.@__BuildControlLabelCategoryList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            #line 39 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__ctrl13 = this.@__BuildControlCategoryList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 41 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl14 = this.@__BuildControlLabelPriorityList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            #line 43 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__ctrl15 = this.@__BuildControlPriorityList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            #line 45 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl16 = this.@__BuildControlLabelSLA();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            #line 47 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__ctrl17 = this.@__BuildControlSlaList();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl17);
            // The SLA row alone has an extra non-breaking space before its line break.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;<br />\r\n    "));
            #line 49 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl18 = this.@__BuildControlLabelRating();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl18);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            #line 56 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            // The rating is the last control in the tab, followed only by whitespace.
            global::AjaxControlToolkit.Rating @__ctrl19 = this.@__BuildControlRating();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl19);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Customer tab holding the form fields, with its header from resource key Customer. Its
        /// content is built by __BuildControl__control2, so Active, Name, the e-mail boxes, the
        /// lists and Rating stay null until the tab instantiates the template, and code that
        /// dereferences them before then gets a NullReferenceException.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelCustomer() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelCustomer = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // CompiledTemplateBuilder defers the call: __BuildControl__control2 runs each time the
            // panel instantiates its content, and it assigns the fields again each time.
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            #line 8 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "TabPanelCustomer";
            #line default
            #line hidden
            #line 5 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Customer"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Comments user control, built when the Comments tab instantiates its template and set up
        /// with InitializeAsUserControl like the header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.comments_ascx @__BuildControlComments() {
            global::ASP.comments_ascx @__ctrl;
            @__ctrl = new global::ASP.comments_ascx();
            this.Comments = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            #line 64 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Comments";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body for the Comments tab: the Comments control between two whitespace
        /// literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control3(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            #line 64 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::ASP.comments_ascx @__ctrl20 = this.@__BuildControlComments();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Comments tab; its content comes from __BuildControl__control3 and its header text from
        /// resource key Comments.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelComments() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelComments = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control3));
            #line 59 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "TabPanelComments";
            #line default
            #line hidden
            #line 58 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Comments"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Logging user control, stored in Logging1 when the Logging tab's template runs.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.logging_ascx @__BuildControlLogging1() {
            global::ASP.logging_ascx @__ctrl;
            @__ctrl = new global::ASP.logging_ascx();
            this.Logging1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            #line 69 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Logging1";
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body for the Logging tab, holding only the Logging1 control.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control4(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            #line 69 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::ASP.logging_ascx @__ctrl21 = this.@__BuildControlLogging1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl21);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// Logging tab, the third and last; content from __BuildControl__control4, header from
        /// resource key Logging.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelLogging() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelLogging = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control4));
            #line 64 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "TabPanelLogging";
            #line default
            #line hidden
            #line 63 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Logging"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Tab container that gets the three panels in the order Customer, Comments, Logging.
        /// Because the panels are added as parsed children, this order is the tab order, so
        /// reordering the calls below reorders the tabs. The whitespace literals between them
        /// become part of the container's parsed content.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.TabContainer @__BuildControlTabContainer1() {
            global::AjaxControlToolkit.TabContainer @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabContainer();
            this.TabContainer1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 55 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "TabContainer1";
            #line default
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            #line 4 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::AjaxControlToolkit.TabPanel @__ctrl22 = this.@__BuildControlTabPanelCustomer();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl22);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            #line 57 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::AjaxControlToolkit.TabPanel @__ctrl23 = this.@__BuildControlTabPanelComments();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            #line 62 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::AjaxControlToolkit.TabPanel @__ctrl24 = this.@__BuildControlTabPanelLogging();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl24);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Save button. OnClientClick disables it in the browser on the first click so it cannot be
        /// pressed again before the page returns. UseSubmitBehavior false makes it post back
        /// through script, so the click still reaches the server although the button is disabled by
        /// then; a disabled submit input would not be posted.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            #line 78 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.ID = "Button_Save";
            #line default
            #line hidden
            #line 78 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.OnClientClick = "this.disabled=true";
            #line default
            #line hidden
            @__ctrl.UseSubmitBehavior = false;
            #line 78 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), global::System.Globalization.CultureInfo.CurrentCulture);
            #line default
            #line hidden
            // Attached after the text is set; without this line the button still posts back but no
            // server handler runs.
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Content for ContentPlaceHolder1 of the master page, in render order: the header, the
        /// hidden message label, a break, the tab container, another break and the save button. It
        /// runs when the master page instantiates the content template, and only then do these
        /// fields get their values.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            #line 1 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::ASP.listheader_ascx @__ctrl25 = this.@__BuildControlListHeader1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl25);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            #line 11 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Label @__ctrl26 = this.@__BuildControlLabel1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl26);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <br />\r\n\r\n  "));
            #line 55 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::AjaxControlToolkit.TabContainer @__ctrl27 = this.@__BuildControlTabContainer1();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl27);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n  <br />\r\n  "));
            #line 67 "/Library/WebServer/Documents/Sn/CustomerPage.aspx"
            global::System.Web.UI.WebControls.Button @__ctrl28 = this.@__BuildControlButton_Save();
            #line default
            #line hidden
            @__parser.AddParsedSubObject(@__ctrl28);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n"));
        }
        
        /// <summary>
        /// Sets page-level options and registers the content template. MasterPageFile and Theme are
        /// assigned here because ASP.NET accepts them only up to PreInit, and this method runs
        /// earlier, inside FrameworkInitialize.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(customerpage_aspx @__ctrl) {
            @__ctrl.MasterPageFile = "~/Navigation.master";
            // With event validation off, posted values are not checked against what was rendered,
            // such as the options of the drop-downs.
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            // View state is never encrypted on this page, even when a control asks for encryption.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // InitializeCulture runs before the content template is registered, so the resource
            // lookups in the builders, which run later, see the culture it sets.
            this.InitializeCulture();
            // The key ContentPlaceHolder1 has to match a placeholder ID in Navigation.master; the
            // master uses it to decide where __BuildControlContent1's controls go.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace at page level, outside the content region.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Runs the base setup first, then builds the control tree, then attaches the shared
        /// dependency list so ASP.NET treats the page as out of date when any listed file changes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(customerpage_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed constant rather than computing a hash, so every instance of this type
        /// reports the same value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -464653750;
        }
        
        /// <summary>
        /// IHttpHandler entry point; it adds nothing and passes the request to the Page pipeline in
        /// the base class.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
