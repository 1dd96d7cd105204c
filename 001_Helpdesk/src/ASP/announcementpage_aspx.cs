/*
 * Builds the announcement edit page, which ASP.NET places into ContentPlaceHolder1 of the
 * Navigation master page. The page has a name box, start and end date boxes with popup calendars,
 * a read-only date box, administrator, type and category lists, a rich-text body editor, a
 * five-star rating and a save button. The first constructor call fills a static file-dependency
 * list that later instances reuse. FrameworkInitialize then sets page-wide options and registers a
 * content template. When the master page instantiates that template, __BuildControlContent1 calls
 * one build method per control and places each result between literal HTML in markup order. Each
 * build method creates its control, stores it in the page field of the same name and sets its
 * properties. Star clicks post back to Rating_Changed and save clicks post back to
 * Button_Save_Click.
 */
namespace ASP {
    using AjaxControlToolkit;
    using FredCK.FCKeditorV2;
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    
    
    /// <summary>
    /// The class is not partial, so the control fields assigned below and the two event handlers
    /// must be inherited from AnnouncementPage. Implementing IHttpHandler lets ASP.NET hand
    /// requests for the page straight to this type.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class announcementpage_aspx : global::AnnouncementPage, System.Web.IHttpHandler {
        
        #pragma warning disable 1591
        
        /// <summary>
        /// Static, so it is shared by every instance in the application domain. It turns true after
        /// the first constructor call, and from then on the dependency list is not rebuilt.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Wrapped form of the six dependency paths. It is null until a constructor has run, and
        /// FrameworkInitialize attaches it to the page on every request.
        /// </summary>
        private static object @__fileDependencies;
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public announcementpage_aspx() {
            string[] dependencies;
            // Set on every instance, outside the one-time block, because each page object needs to
            // know which markup file it serves.
            this.AppRelativeVirtualPath = "~/AnnouncementPage.aspx";
            if ((global::ASP.announcementpage_aspx.@__initialized == false)) {
                // The markup, the master page, the embedded user control and each one's code file.
                // ASP.NET watches these paths and recompiles the page when one of them changes.
                dependencies = new string[6];
                dependencies[0] = "~/AnnouncementPage.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/AnnouncementPage.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                global::ASP.announcementpage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.announcementpage_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds, so 30000000 lets one request run for about 347 days
            // (30000000 / 86400). It is set on each construction because the timeout belongs to
            // the current request, not to the shared type.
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
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            // ApplyStyleSheetSkin runs before the ID and the other properties are assigned, so any
            // value set afterwards overrides the stylesheet skin. The other skinned controls
            // follow the same order.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // The stylesheet skin has already been applied by this point. Turning theming off
            // keeps the page's Basic theme from reskinning this label later, so the red colour set
            // below is what renders.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            // The label starts hidden and renders no markup at all until its Visible is set to
            // true on the server.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelName() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelName";
            // The text is looked up under key Name in the global resource class Resource for the
            // current UI culture. Convert.ToString turns a null lookup result into an empty
            // string, so a blank label results rather than an exception.
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlName() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Name = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Name";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel_StartDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_StartDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_StartDate";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateStart"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlStartDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.StartDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            // SkinID has to be set before ApplyStyleSheetSkin, because that call picks the skin by
            // this ID. All three date boxes use the DateTextBox skin.
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "StartDate";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControlImageStartDate() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageStartDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageStartDate";
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            // The alternate text comes from resources, so the calendar icon's tooltip is localised
            // along with the labels.
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.CalendarExtender @__BuildControlcalendarExtender1() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.calendarExtender1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "calendarExtender1";
            // Both links are matched by control ID. Renaming ImageStartDate or StartDate without
            // changing these strings detaches the calendar. Clicking the image opens the calendar,
            // and a picked day is written into the StartDate box.
            @__ctrl.PopupButtonID = "ImageStartDate";
            @__ctrl.TargetControlID = "StartDate";
            // Dates written by the calendar follow the current culture's DateFormat resource
            // entry. Any server code that parses StartDate has to expect that same format.
            @__ctrl.Format = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel_EndDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_EndDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_EndDate";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateEnd"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlEndDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.EndDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EndDate";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton @__BuildControlImageEndDate() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageEndDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ImageEndDate";
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtender2() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CalendarExtender2";
            // Same pairing as the start-date calendar, here bound to the end-date image and text
            // box.
            @__ctrl.PopupButtonID = "ImageEndDate";
            @__ctrl.TargetControlID = "EndDate";
            @__ctrl.Format = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabel_Date() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label_Date";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox @__BuildControlDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Date";
            // The box is shown but cannot be edited. Browsers leave disabled inputs out of the
            // form post, so its value can only be set from the server, never typed in.
            @__ctrl.Enabled = false;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelAdminList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelAdminList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelAdminList";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Administrator"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlAdminList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            // All three drop-down lists are created empty here. Any items must be added to them
            // before render.
            this.AdminList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "AdminList";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelTypeList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelTypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelTypeList";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlTypeList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.TypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TypeList";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelCategoryList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelCategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelCategoryList";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList @__BuildControlCategoryList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.CategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CategoryList";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelBody() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelBody = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelBody";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Body"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::FredCK.FCKeditorV2.FCKeditor @__BuildControlBody() {
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new global::FredCK.FCKeditorV2.FCKeditor();
            this.Body = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "Body";
            // BasePath tells the editor which application folder holds its script files. Width and
            // height fix the editing area at 600 by 300 pixels.
            @__ctrl.BasePath = "~/FCKeditor/";
            @__ctrl.Width = System.Web.UI.WebControls.Unit.Pixel(600);
            @__ctrl.Height = System.Web.UI.WebControls.Unit.Pixel(300);
            System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // The inner &nbsp; is parsed as the editor's initial content. It sits there until the
            // code-behind assigns a value.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControlLabelRating() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelRating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelRating";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Rating"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.Rating @__BuildControlRating() {
            global::AjaxControlToolkit.Rating @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.Rating();
            this.Rating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Rating";
            // AutoPostBack makes each star click post back at once and raise Changed on the
            // server, which is wired below to Rating_Changed.
            @__ctrl.AutoPostBack = true;
            // With CurrentRating 0 and MaxRating 5, all five stars start in the empty style.
            // Picking the third star sets CurrentRating to 3 and shows three filled stars and two
            // empty ones.
            @__ctrl.CurrentRating = 0;
            @__ctrl.EmptyStarCssClass = "emptyRatingStar";
            @__ctrl.FilledStarCssClass = "filledRatingStar";
            @__ctrl.MaxRating = 5;
            @__ctrl.StarCssClass = "ratingStar";
            // This class styles the stars between the click and the server's reply.
            @__ctrl.WaitingStarCssClass = "savedRatingStar";
            System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // The whitespace between the rating's opening and closing tags becomes its one parsed
            // child.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            @__ctrl.Changed += new global::AjaxControlToolkit.RatingEventHandler(this.Rating_Changed);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // The browser disables the button as soon as it is clicked, so a second click cannot
            // send a second save while the first is posting.
            @__ctrl.OnClientClick = "this.disabled=true";
            // With this off, the button posts through the page's postback script instead of acting
            // as a submit input. A disabled submit button is left out of the form post, so without
            // this the server could not tell that Save was pressed.
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control __ctrl) {
            global::System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControlLabel1();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  <br />\r\n\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabelName();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.TextBox @__ctrl4;
            @__ctrl4 = this.@__BuildControlName();
            __parser.AddParsedSubObject(@__ctrl4);
            // Opens a two-column table. Row one holds the start and end dates, row two the
            // read-only date and the administrator list, and row three the type and category
            // lists.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.@__BuildControlLabel_StartDate();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl6;
            @__ctrl6 = this.@__BuildControlStartDate();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.ImageButton @__ctrl7;
            @__ctrl7 = this.@__BuildControlImageStartDate();
            __parser.AddParsedSubObject(@__ctrl7);
            // No literal separates the extender from its image button. The extender adds client
            // behaviour to the date box rather than visible markup.
            global::AjaxControlToolkit.CalendarExtender @__ctrl8;
            @__ctrl8 = this.@__BuildControlcalendarExtender1();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.@__BuildControlLabel_EndDate();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl10;
            @__ctrl10 = this.@__BuildControlEndDate();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.ImageButton @__ctrl11;
            @__ctrl11 = this.@__BuildControlImageEndDate();
            __parser.AddParsedSubObject(@__ctrl11);
            global::AjaxControlToolkit.CalendarExtender @__ctrl12;
            @__ctrl12 = this.@__BuildControlCalendarExtender2();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n      </td>\r\n    </tr>\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.@__BuildControlLabel_Date();
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl14;
            @__ctrl14 = this.@__BuildControlDate();
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl15;
            @__ctrl15 = this.@__BuildControlLabelAdminList();
            __parser.AddParsedSubObject(@__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__ctrl16;
            @__ctrl16 = this.@__BuildControlAdminList();
            __parser.AddParsedSubObject(@__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n      </td>\r\n    </tr>\r\n\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl17;
            @__ctrl17 = this.@__BuildControlLabelTypeList();
            __parser.AddParsedSubObject(@__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            global::System.Web.UI.WebControls.DropDownList @__ctrl18;
            @__ctrl18 = this.@__BuildControlTypeList();
            __parser.AddParsedSubObject(@__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl19;
            @__ctrl19 = this.@__BuildControlLabelCategoryList();
            __parser.AddParsedSubObject(@__ctrl19);
            // Unlike the other rows, no &nbsp; separates the category label from its list, so the
            // two render with no space between them.
            global::System.Web.UI.WebControls.DropDownList @__ctrl20;
            @__ctrl20 = this.@__BuildControlCategoryList();
            __parser.AddParsedSubObject(@__ctrl20);
            // Closes the table. The body editor, rating and save button follow outside it, one per
            // line.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n      </td>\r\n    </tr>\r\n  </table>\r\n\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl21;
            @__ctrl21 = this.@__BuildControlLabelBody();
            __parser.AddParsedSubObject(@__ctrl21);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl22;
            @__ctrl22 = this.@__BuildControlBody();
            __parser.AddParsedSubObject(@__ctrl22);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl23;
            @__ctrl23 = this.@__BuildControlLabelRating();
            __parser.AddParsedSubObject(@__ctrl23);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("&nbsp;"));
            global::AjaxControlToolkit.Rating @__ctrl24;
            @__ctrl24 = this.@__BuildControlRating();
            __parser.AddParsedSubObject(@__ctrl24);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Button @__ctrl25;
            @__ctrl25 = this.@__BuildControlButton_Save();
            __parser.AddParsedSubObject(@__ctrl25);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.announcementpage_aspx @__ctrl) {
            // MasterPageFile and Theme are assigned while the page is being initialised. ASP.NET
            // accepts both only up to the PreInit stage.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Culture is settled before the template is registered, so every resource lookup in
            // the build methods uses the request's culture.
            this.InitializeCulture();
            // The content is only registered here. The master page instantiates it later, and only
            // then do the build methods run, so the control fields stay null until that point.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(@__BuildControlContent1));
            System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // The only direct child of the page is whitespace; all visible content goes through
            // the template above.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            // The base setup has to run first. The tree is then built and the shared dependency
            // list attached, and that list is never null here because the constructor always runs
            // before this method.
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.announcementpage_aspx.@__fileDependencies);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -1139629408;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
        
        #pragma warning restore 1591
    }
}
