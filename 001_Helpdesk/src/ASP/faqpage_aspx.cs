/*
 * Builds the page's control tree: a master page content section with a list header, a two-tab
 * container (an entry form and an attachments control), and a save button. The constructor loads
 * shared string resources and the list of dependency files once per type, and FrameworkInitialize
 * then uses that shared state to build the tree. The tree is set up in layers. The content
 * section, each tab's contents and the controls inside are built by template methods that run only
 * when their container instantiates them. Each builder stores its control in a field of the base
 * class, and wires the rating and save events to handlers on that base.
 */
namespace ASP
{
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class faqpage_aspx : global::FaqPage, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Set by the first constructor call so later instances skip reloading the two shared
        /// values below. Being static, it is shared by every instance of the page in the process.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// String resource read once and shared. FrameworkInitialize hands it to
        /// SetStringResourcePointer, so it must be loaded before any tree is built.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped list of the page's dependency files, built once and re-registered on every
        /// instance in FrameworkInitialize.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// The static fields are filled only on the first construction. The timeout is set on every
        /// construction.
        /// </summary>
        public faqpage_aspx() {
            this.AppRelativeVirtualPath = "~/FaqPage.aspx";
            if ((global::ASP.faqpage_aspx.@__initialized == false)) {
                global::ASP.faqpage_aspx.@__stringResource = this.ReadStringResource();
                // Registers the markup, master page, code-behind and both user controls as
                // dependencies of this page. A change to any of the eight files invalidates the
                // built page.
                global::ASP.faqpage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(new string[] {
                        "~/FaqPage.aspx",
                        "~/Navigation.master",
                        "~/Navigation.master.cs",
                        "~/FaqPage.aspx.cs",
                        "~/ListHeader.ascx",
                        "~/ListHeader.ascx.cs",
                        "~/Attachments.ascx",
                        "~/Attachments.ascx.cs"});
                global::ASP.faqpage_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds. 30,000,000 s is about 347 days, so requests to this
            // page are in effect not cut short by the timeout.
            this.Server.ScriptTimeout = 30000000;
        }

        /// <summary>
        /// Assigns the field first, then initializes the user control against this page, so later
        /// lifecycle steps see it bound to the page. The ID is set after initialization.
        /// </summary>
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.@ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Starts hidden with red text, so it renders nothing until something sets Visible to true
        /// and gives it text.
        /// </summary>
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // Set after ApplyStyleSheetSkin, so any style sheet skin has already been applied.
            // From here on, the page theme's skins are kept off this label.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = global::System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// The caption comes from the global resource file "Resource" under key "Active", converted
        /// with the current culture. Every other caption in this page is looked up the same way.
        /// </summary>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControlActive() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.@Active = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Active";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Active"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelNumber() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelNumber = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelNumber";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Number"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// The text box for the number, built empty with no text or limits set here.
        /// </summary>
        private global::System.Web.UI.WebControls.TextBox @__BuildControlNumber() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.@Number = @__ctrl;
            @__ctrl.TemplateControl = this;
            // SkinID must be set before ApplyStyleSheetSkin, otherwise the default text box skin
            // would be chosen instead of the "ShortTextBox" one.
            @__ctrl.SkinID = "ShortTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Number";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelSymptoms() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelSymptoms = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelSymptoms";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Symptoms"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.TextBox @__BuildControlSymptoms() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.@Symptoms = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Symptoms";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelKeywords() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelKeywords = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelKeywords";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Keywords"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.TextBox @__BuildControlKeywords() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.@Keywords = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Keywords";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelMoreInformation() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelMoreInformation = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelMoreInformation";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "MoreInformation"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.TextBox @__BuildControlMoreInformation() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.@MoreInformation = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "MoreInformation";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelCategoryList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelCategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelCategoryList";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Built with no items. Any entries for this list must be added elsewhere, after
        /// construction.
        /// </summary>
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlCategoryList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.@CategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CategoryList";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelTypeList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelTypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelTypeList";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlTypeList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.@TypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TypeList";
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelProblem() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelProblem = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelProblem";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Problem"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// A 600×300 pixel rich-text editor whose script and assets are looked up under
        /// ~/FCKeditor/. Unlike the label and text box builders, it has no skin applied.
        /// </summary>
        private global::FredCK.FCKeditorV2.FCKeditor @__BuildControlProblemDesc() {
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new global::FredCK.FCKeditorV2.FCKeditor();
            this.@ProblemDesc = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ProblemDesc";
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(600, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(300, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BasePath = "~/FCKeditor/";
            // Limits this editor to the "Basic" toolbar set. ResolutionDesc sets no toolbar set
            // and keeps the editor's default.
            @__ctrl.ToolbarSet = "Basic";
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelResolution() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelResolution = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelResolution";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Resolution"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Same size and base path as ProblemDesc but without a ToolbarSet, so its toolbar is
        /// whatever the editor uses by default.
        /// </summary>
        private global::FredCK.FCKeditorV2.FCKeditor @__BuildControlResolutionDesc() {
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new global::FredCK.FCKeditorV2.FCKeditor();
            this.@ResolutionDesc = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ResolutionDesc";
            @__ctrl.Width = new global::System.Web.UI.WebControls.Unit(600, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Height = new global::System.Web.UI.WebControls.Unit(300, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BasePath = "~/FCKeditor/";
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            return @__ctrl;
        }
        
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelRating() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@LabelRating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelRating";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Rating"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// A star rating of 1 to 5 that starts at 0 stars (none filled). The four CSS classes style
        /// plain, empty, filled and waiting stars, so the stylesheet must define them for the stars
        /// to show.
        /// </summary>
        private global::AjaxControlToolkit.Rating @__BuildControlRating() {
            global::AjaxControlToolkit.Rating @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.Rating();
            this.@Rating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Rating";
            @__ctrl.EmptyStarCssClass = "emptyRatingStar";
            @__ctrl.FilledStarCssClass = "filledRatingStar";
            @__ctrl.WaitingStarCssClass = "savedRatingStar";
            @__ctrl.StarCssClass = "ratingStar";
            @__ctrl.MaxRating = 5;
            @__ctrl.CurrentRating = 0;
            // With AutoPostBack on, picking a star posts the page back, and the Changed handler
            // wired below runs on the server for that postback.
            @__ctrl.AutoPostBack = true;
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            @__ctrl.Changed += new global::AjaxControlToolkit.RatingEventHandler(this.Rating_Changed);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the content template of the entry tab in render order. The form rows are: error
        /// label, active checkbox, number, symptoms, keywords, more information, category, type,
        /// problem editor, resolution editor and rating. Literal controls between them supply the
        /// line breaks and spacing. It runs only when the tab panel instantiates its template, not
        /// during FrameworkInitialize.
        /// </summary>
        private void @__BuildControl__control2(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl2;
            @__ctrl2 = this.@__BuildControlActive();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabelNumber();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.TextBox @__ctrl4;
            @__ctrl4 = this.@__BuildControlNumber();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.@__BuildControlLabelSymptoms();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.TextBox @__ctrl6;
            @__ctrl6 = this.@__BuildControlSymptoms();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.@__BuildControlLabelKeywords();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.TextBox @__ctrl8;
            @__ctrl8 = this.@__BuildControlKeywords();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.@__BuildControlLabelMoreInformation();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.TextBox @__ctrl10;
            @__ctrl10 = this.@__BuildControlMoreInformation();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl11;
            @__ctrl11 = this.@__BuildControlLabelCategoryList();
            @__parser.AddParsedSubObject(@__ctrl11);
            // No literal separates the category label from its list, so the two render side by
            // side. The type label and type list below are placed the same way.
            global::System.Web.UI.WebControls.DropDownList @__ctrl12;
            @__ctrl12 = this.@__BuildControlCategoryList();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.@__BuildControlLabelTypeList();
            @__parser.AddParsedSubObject(@__ctrl13);
            global::System.Web.UI.WebControls.DropDownList @__ctrl14;
            @__ctrl14 = this.@__BuildControlTypeList();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl15;
            @__ctrl15 = this.@__BuildControlLabelProblem();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl16;
            @__ctrl16 = this.@__BuildControlProblemDesc();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    <br />\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl17;
            @__ctrl17 = this.@__BuildControlLabelResolution();
            @__parser.AddParsedSubObject(@__ctrl17);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n    "));
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl18;
            @__ctrl18 = this.@__BuildControlResolutionDesc();
            @__parser.AddParsedSubObject(@__ctrl18);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.WebControls.Label @__ctrl19;
            @__ctrl19 = this.@__BuildControlLabelRating();
            @__parser.AddParsedSubObject(@__ctrl19);
            // A single non-breaking space keeps the rating stars beside their caption instead of
            // directly against it.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            global::AjaxControlToolkit.Rating @__ctrl20;
            @__ctrl20 = this.@__BuildControlRating();
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n    <br />\r\n    "));
        }
        
        /// <summary>
        /// The tab's header text reuses the "Problem" resource key that also captions the problem
        /// editor label, so both change together. Its contents come from __BuildControl__control2
        /// through the template, so the form controls do not exist until the template is
        /// instantiated.
        /// </summary>
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelProblem() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.@TabPanelProblem = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(@__BuildControl__control2);
            @__ctrl.ID = "TabPanelProblem";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Problem"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the attachments user control, initialized against this page like ListHeader1, and
        /// exposes it through the Attachments member.
        /// </summary>
        private global::attachments_ascx @__BuildControlAttachments() {
            global::attachments_ascx @__ctrl;
            @__ctrl = new global::attachments_ascx();
            this.Attachments = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "Attachments";
            return @__ctrl;
        }
        
        /// <summary>
        /// Content template of the second tab. It holds only the attachments control, wrapped in
        /// whitespace literals.
        /// </summary>
        private void @__BuildControl__control3(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            global::attachments_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlAttachments();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        private global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelAttachments() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.@TabPanelAttachments = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(@__BuildControl__control3);
            @__ctrl.ID = "TabPanelAttachments";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Attachments"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the tab container and adds the two panels in order, so the entry form is the
        /// first tab and attachments the second. Whitespace literals are kept between the panels as
        /// parsed content.
        /// </summary>
        private global::AjaxControlToolkit.TabContainer @__BuildControlTabContainer1() {
            global::AjaxControlToolkit.TabContainer @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabContainer();
            this.@TabContainer1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TabContainer1";
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::AjaxControlToolkit.TabPanel @__ctrl1;
            @__ctrl1 = this.@__BuildControlTabPanelProblem();
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(@__ctrl1);
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            global::AjaxControlToolkit.TabPanel @__ctrl2;
            @__ctrl2 = this.@__BuildControlTabPanelAttachments();
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(@__ctrl2);
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// The save button, captioned from resources, with its Click event wired to
        /// Button_Save_Click.
        /// </summary>
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.@Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // Disables the button in the browser as soon as it is clicked, so a second click
            // cannot send the form again while the first postback is under way.
            @__ctrl.OnClientClick = "this.disabled=true";
            // With submit behavior off, the button renders as a plain button and posts back
            // through script added after the OnClientClick code. That is why disabling it above
            // does not stop the postback or the server Click event. A disabled submit button would
            // not post its name, and Click would not fire.
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), global::System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new global::System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Content for the master page's ContentPlaceHolder1. It holds the list header, then the
        /// tab container, then the save button after two line breaks. It runs when the master page
        /// instantiates the placeholder's template.
        /// </summary>
        private void @__BuildControlContent1(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n  "));
            global::AjaxControlToolkit.TabContainer @__ctrl2;
            @__ctrl2 = this.@__BuildControlTabContainer1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n\r\n\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Button @__ctrl3;
            @__ctrl3 = this.@__BuildControlButton_Save();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n"));
        }

        /// <summary>
        /// Sets page-level options, then registers the content template. The template is only
        /// registered here, so the controls inside it are built later, after the culture setup
        /// below.
        /// </summary>
        private void @__BuildControlTree(global::ASP.faqpage_aspx @__ctrl) {
            // The page renders inside Navigation.master, and its only content goes to the
            // ContentPlaceHolder1 registered below.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            // Event validation is turned off for the whole page, so posted values and events are
            // not checked against what was rendered.
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            // View state is never encrypted on this page, whatever individual controls request.
            @__ctrl.ViewStateEncryptionMode = global::System.Web.UI.ViewStateEncryptionMode.Never;
            // Called before any template runs, so a culture it sets is already current when the
            // builders look up captions with CultureInfo.CurrentCulture.
            this.InitializeCulture();
            this.AddContentTemplate("ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            ((System.Web.UI.IParserAccessor)(@__ctrl)).AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        /// <summary>
        /// Runs once per request, after the constructor, as part of the base Page's processing. The
        /// order matters: the string resource pointer is set first, then the tree is built from it,
        /// then the dependency files are attached.
        /// </summary>
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Points the page at the shared string resource loaded in the constructor, starting at
            // offset 0.
            this.SetStringResourcePointer(global::ASP.faqpage_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            // Registers the dependency files wrapped once in the constructor with this instance.
            this.AddWrappedFileDependencies(global::ASP.faqpage_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// Returns the same constant for every instance, so every request reports one fixed hash
        /// for this page type.
        /// </summary>
        public override int GetTypeHashCode() {
            return -865722924;
        }
        
        /// <summary>
        /// Only forwards to the base Page, which calls FrameworkInitialize, builds the tree and
        /// runs the page events for the request.
        /// </summary>
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
