namespace ASP {
    /// <summary>
    /// ticketpage_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class ticketpage_aspx : global::TicketPage, global::System.Web.IHttpHandler {
        
        private static bool @__initialized;
        
        private static object @__stringResource;
        
        private static object @__fileDependencies;
        
        /// <summary>
        /// ticketpage_aspx constructor.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public ticketpage_aspx() {
            this.AppRelativeVirtualPath = "~/TicketPage.aspx";
            if ((ticketpage_aspx.@__initialized == false)) {
                ticketpage_aspx.@__stringResource = this.ReadStringResource();
                string[] dependencies;
                dependencies = new string[22];
                dependencies[0] = "~/ResolutionTime.ascx";
                dependencies[1] = "~/Confirmation.ascx";
                dependencies[2] = "~/Jobs.ascx";
                dependencies[3] = "~/TicketPage.aspx.cs";
                dependencies[4] = "~/Comments.ascx.cs";
                dependencies[5] = "~/CalteVo.ascx";
                dependencies[6] = "~/Confirmation.ascx.cs";
                dependencies[7] = "~/CalteVo.ascx.cs";
                dependencies[8] = "~/TicketPage.aspx";
                dependencies[9] = "~/Emails2.ascx.cs";
                dependencies[10] = "~/Logging.ascx.cs";
                dependencies[11] = "~/Attachments.ascx";
                dependencies[12] = "~/Navigation.master.cs";
                dependencies[13] = "~/ListHeader.ascx.cs";
                dependencies[14] = "~/Emails2.ascx";
                dependencies[15] = "~/Logging.ascx";
                dependencies[16] = "~/Attachments.ascx.cs";
                dependencies[17] = "~/ResolutionTime.ascx.cs";
                dependencies[18] = "~/ListHeader.ascx";
                dependencies[19] = "~/Navigation.master";
                dependencies[20] = "~/Comments.ascx";
                dependencies[21] = "~/Jobs.ascx.cs";
                ticketpage_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                ticketpage_aspx.@__initialized = true;
            }
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// ListHeader1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 4 "TicketPage.aspx"
            @__ctrl.ID = "ListHeader1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Label1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            
            #line 5 "TicketPage.aspx"
            @__ctrl.ID = "Label1";
            
            #line default
            
            #line hidden
            
            #line 5 "TicketPage.aspx"
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            
            #line default
            
            #line hidden
            
            #line 5 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelNumber control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelNumber() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelNumber = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 8 "TicketPage.aspx"
            @__ctrl.ID = "LabelNumber";
            
            #line default
            
            #line hidden
            
            #line 8 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Number"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Number control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlNumber() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Number = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 9 "TicketPage.aspx"
            @__ctrl.SkinID = "ShortTextBox";
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Number";
            @__ctrl.Attributes.Add("onkeypress", "return NumericOnlyKeyCheck(event);");
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelTypeList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelTypeList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelTypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 10 "TicketPage.aspx"
            @__ctrl.ID = "LabelTypeList";
            
            #line default
            
            #line hidden
            
            #line 10 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// TypeList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlTypeList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.TypeList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TypeList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelCategoryList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelCategoryList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelCategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 12 "TicketPage.aspx"
            @__ctrl.ID = "LabelCategoryList";
            
            #line default
            
            #line hidden
            
            #line 12 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Category"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CategoryList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlCategoryList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.CategoryList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CategoryList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelPriorityList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelPriorityList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelPriorityList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 14 "TicketPage.aspx"
            @__ctrl.ID = "LabelPriorityList";
            
            #line default
            
            #line hidden
            
            #line 14 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Priority"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// PriorityList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlPriorityList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.PriorityList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 15 "TicketPage.aspx"
            @__ctrl.ID = "PriorityList";
            
            #line default
            
            #line hidden
            
            #line 15 "TicketPage.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 15 "TicketPage.aspx"
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.PriorityList_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelChannelList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelChannelList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelChannelList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 16 "TicketPage.aspx"
            @__ctrl.ID = "LabelChannelList";
            
            #line default
            
            #line hidden
            
            #line 16 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Channel"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ChannelList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlChannelList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.ChannelList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ChannelList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelStatusList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelStatusList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelStatusList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 18 "TicketPage.aspx"
            @__ctrl.ID = "LabelStatusList";
            
            #line default
            
            #line hidden
            
            #line 18 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Status"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// StatusList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlStatusList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.StatusList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "StatusList";
            return @__ctrl;
        }
        
        /// <summary>
        /// Label_Date control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabel_Date() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 20 "TicketPage.aspx"
            @__ctrl.ID = "Label_Date";
            
            #line default
            
            #line hidden
            
            #line 20 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Date control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Date";
            return @__ctrl;
        }
        
        /// <summary>
        /// ImageDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ImageButton @__BuildControlImageDate() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 23 "TicketPage.aspx"
            @__ctrl.ID = "ImageDate";
            
            #line default
            
            #line hidden
            
            #line 23 "TicketPage.aspx"
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            
            #line default
            
            #line hidden
            
            #line 23 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CalendarExtenderDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtenderDate() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.CalendarExtenderDate = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 24 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "CalendarExtenderDate";
            
            #line default
            
            #line hidden
            
            #line 24 "TicketPage.aspx"
            @__ctrl.PopupButtonID = "ImageDate";
            
            #line default
            
            #line hidden
            
            #line 24 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "Date";
            
            #line default
            
            #line hidden
            
            #line 24 "TicketPage.aspx"
            @__ctrl.Format = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelDateDue control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelDateDue() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelDateDue = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 25 "TicketPage.aspx"
            @__ctrl.ID = "LabelDateDue";
            
            #line default
            
            #line hidden
            
            #line 25 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateDue"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// DateDue control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlDateDue() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.DateDue = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "DateDue";
            return @__ctrl;
        }
        
        /// <summary>
        /// ImageDateDue control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ImageButton @__BuildControlImageDateDue() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageDateDue = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 28 "TicketPage.aspx"
            @__ctrl.ID = "ImageDateDue";
            
            #line default
            
            #line hidden
            
            #line 28 "TicketPage.aspx"
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            
            #line default
            
            #line hidden
            
            #line 28 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CalendarExtenderDateDue control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtenderDateDue() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.CalendarExtenderDateDue = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 29 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "CalendarExtenderDateDue";
            
            #line default
            
            #line hidden
            
            #line 29 "TicketPage.aspx"
            @__ctrl.PopupButtonID = "ImageDateDue";
            
            #line default
            
            #line hidden
            
            #line 29 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "DateDue";
            
            #line default
            
            #line hidden
            
            #line 29 "TicketPage.aspx"
            @__ctrl.Format = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelDateClosed control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelDateClosed() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelDateClosed = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 30 "TicketPage.aspx"
            @__ctrl.ID = "LabelDateClosed";
            
            #line default
            
            #line hidden
            
            #line 30 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateClosed"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// DateClosed control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlDateClosed() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.DateClosed = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "DateClosed";
            return @__ctrl;
        }
        
        /// <summary>
        /// ImageDateClosed control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ImageButton @__BuildControlImageDateClosed() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageDateClosed = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 33 "TicketPage.aspx"
            @__ctrl.ID = "ImageDateClosed";
            
            #line default
            
            #line hidden
            
            #line 33 "TicketPage.aspx"
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            
            #line default
            
            #line hidden
            
            #line 33 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CalendarExtenderDateClosed control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtenderDateClosed() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.CalendarExtenderDateClosed = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 34 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "CalendarExtenderDateClosed";
            
            #line default
            
            #line hidden
            
            #line 34 "TicketPage.aspx"
            @__ctrl.PopupButtonID = "ImageDateClosed";
            
            #line default
            
            #line hidden
            
            #line 34 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "DateClosed";
            
            #line default
            
            #line hidden
            
            #line 34 "TicketPage.aspx"
            @__ctrl.Format = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelTeamList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelTeamList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelTeamList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 35 "TicketPage.aspx"
            @__ctrl.ID = "LabelTeamList";
            
            #line default
            
            #line hidden
            
            #line 35 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Team"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// TeamList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlTeamList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.TeamList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "TeamList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelUserList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelUserList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelUserList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 37 "TicketPage.aspx"
            @__ctrl.ID = "LabelUserList";
            
            #line default
            
            #line hidden
            
            #line 37 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "User"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// UserList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlUserList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.UserList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "UserList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelAdminList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelAdminList() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelAdminList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 39 "TicketPage.aspx"
            @__ctrl.ID = "LabelAdminList";
            
            #line default
            
            #line hidden
            
            #line 39 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Assigned_To"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// AdminList control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.DropDownList @__BuildControlAdminList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.AdminList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "AdminList";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelSubject control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelSubject() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelSubject = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 41 "TicketPage.aspx"
            @__ctrl.ID = "LabelSubject";
            
            #line default
            
            #line hidden
            
            #line 41 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Subject"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Subject control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlSubject() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Subject = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Subject";
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelCustomer control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelCustomer() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelCustomer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 43 "TicketPage.aspx"
            @__ctrl.ID = "LabelCustomer";
            
            #line default
            
            #line hidden
            
            #line 43 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Customer"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CustomerName control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlCustomerName() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.CustomerName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 45 "TicketPage.aspx"
            @__ctrl.ID = "CustomerName";
            
            #line default
            
            #line hidden
            
            #line 45 "TicketPage.aspx"
            @__ctrl.Enabled = false;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ImageBrowseCustomer control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Image @__BuildControlImageBrowseCustomer() {
            global::System.Web.UI.WebControls.Image @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Image();
            this.ImageBrowseCustomer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 46 "TicketPage.aspx"
            @__ctrl.ID = "ImageBrowseCustomer";
            
            #line default
            
            #line hidden
            
            #line 46 "TicketPage.aspx"
            @__ctrl.ImageUrl = "~/Images/insert.gif";
            
            #line default
            
            #line hidden
            
            #line 46 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ButtonClearCustomer control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ImageButton @__BuildControlButtonClearCustomer() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ButtonClearCustomer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 48 "TicketPage.aspx"
            @__ctrl.ID = "ButtonClearCustomer";
            
            #line default
            
            #line hidden
            
            #line 48 "TicketPage.aspx"
            @__ctrl.ImageUrl = "images/delete.gif";
            
            #line default
            
            #line hidden
            
            #line 48 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Clear"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 48 "TicketPage.aspx"
            @__ctrl.Click += new global::System.Web.UI.ImageClickEventHandler(this.ButtonClearCustomer_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control5 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private global::System.Web.UI.WebControls.ControlParameter @__BuildControl__control5() {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ControlParameter();
            @__ctrl.ControlID = "CustomerFilter";
            @__ctrl.DefaultValue = "";
            @__ctrl.Name = "sSearchText";
            @__ctrl.PropertyName = "Text";
            @__ctrl.Type = global::System.TypeCode.String;
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control4 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control4(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            
            #line 53 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ControlParameter @__parser1 = @__BuildControl__control5();
            @__ctrl.Add(@__parser1);
        }
        
        /// <summary>
        /// ObjectDataSourceCustomers control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ObjectDataSource @__BuildControlObjectDataSourceCustomers() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSourceCustomers = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 51 "TicketPage.aspx"
            @__ctrl.ID = "ObjectDataSourceCustomers";
            
            #line default
            
            #line hidden
            
            #line 51 "TicketPage.aspx"
            @__ctrl.TypeName = "GLOBAL";
            
            #line default
            
            #line hidden
            
            #line 51 "TicketPage.aspx"
            @__ctrl.SelectMethod = "GetCustomerList2";
            
            #line default
            
            #line hidden
            this.@__BuildControl__control4(@__ctrl.SelectParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control9 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control9() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(1, 1);
            @__ctrl.TemplateControl = this;
            
            #line 57 "TicketPage.aspx"
            @__ctrl.DataBinding += new global::System.EventHandler(this.@__DataBind__control9);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__DataBind__control9 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        public void @__DataBind__control9(object sender, System.EventArgs e) {
            global::System.Web.UI.DataBoundLiteralControl target;
            target = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            global::System.Web.UI.IDataItemContainer Container;
            Container = ((global::System.Web.UI.IDataItemContainer)(target.BindingContainer));
            target.SetDataBoundString(0, System.Convert.ToString(global::System.Web.UI.DataBinder.Eval(Container.DataItem, "CUSTOMER_NAME"), global::System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// @__BuildControl__control8 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control8(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.DataBoundLiteralControl @__parser1 = this.@__BuildControl__control9();
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__parser1);
        }
        
        /// <summary>
        /// @__BuildControl__control7 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control7() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            
            #line 55 "TicketPage.aspx"
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control8), null);
            
            #line default
            
            #line hidden
            
            #line 55 "TicketPage.aspx"
            @__ctrl.SortExpression = "CUSTOMER_NAME";
            
            #line default
            
            #line hidden
            
            #line 55 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Name"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control12 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private global::System.Web.UI.WebControls.CheckBox @__BuildControl__control12() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 62 "TicketPage.aspx"
            @__ctrl.ID = "chkSelect";
            
            #line default
            
            #line hidden
            
            #line 62 "TicketPage.aspx"
            @__ctrl.ToolTip = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control11 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control11(global::System.Web.UI.Control @__ctrl) {
            
            #line 64 "TicketPage.aspx"
            global::System.Web.UI.WebControls.CheckBox @__parser1 = this.@__BuildControl__control12();
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__parser1);
        }
        
        /// <summary>
        /// @__BuildControl__control10 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private global::System.Web.UI.WebControls.TemplateField @__BuildControl__control10() {
            global::System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TemplateField();
            
            #line 60 "TicketPage.aspx"
            @__ctrl.ItemTemplate = new global::System.Web.UI.CompiledBindableTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control11), null);
            
            #line default
            
            #line hidden
            
            #line 60 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Select"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control6 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control6(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            
            #line 54 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TemplateField @__parser1 = this.@__BuildControl__control7();
            @__ctrl.Add(@__parser1);
            
            #line 59 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TemplateField @__parser2 = this.@__BuildControl__control10();
            @__ctrl.Add(@__parser2);
        }
        
        /// <summary>
        /// GridViewCustomers control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.GridView @__BuildControlGridViewCustomers() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridViewCustomers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 50 "TicketPage.aspx"
            @__ctrl.ID = "GridViewCustomers";
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.AllowSorting = true;
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.AllowPaging = true;
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.DataSourceID = "ObjectDataSourceCustomers";
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.DataKeyNames = new string[] {
                    "CUSTOMER_ID"};
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.ShowFooter = true;
            
            #line default
            
            #line hidden
            
            #line 50 "TicketPage.aspx"
            @__ctrl.AutoGenerateColumns = false;
            
            #line default
            
            #line hidden
            this.@__BuildControl__control6(@__ctrl.Columns);
            
            #line 50 "TicketPage.aspx"
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridViewCustomers_RowDataBound);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CustomerFilter control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlCustomerFilter() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.CustomerFilter = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 69 "TicketPage.aspx"
            @__ctrl.EnableTheming = false;
            
            #line default
            
            #line hidden
            
            #line 69 "TicketPage.aspx"
            @__ctrl.ID = "CustomerFilter";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_Search control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_Search() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Search = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 70 "TicketPage.aspx"
            @__ctrl.UseSubmitBehavior = false;
            
            #line default
            
            #line hidden
            
            #line 70 "TicketPage.aspx"
            @__ctrl.ID = "Button_Search";
            
            #line default
            
            #line hidden
            
            #line 70 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Search"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_SetCustomer control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_SetCustomer() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_SetCustomer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 72 "TicketPage.aspx"
            @__ctrl.UseSubmitBehavior = false;
            
            #line default
            
            #line hidden
            
            #line 72 "TicketPage.aspx"
            @__ctrl.ID = "Button_SetCustomer";
            
            #line default
            
            #line hidden
            
            #line 72 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OK"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 72 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_SetCustomer_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control3 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control3(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 49 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 51 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ObjectDataSource @__parser1 = this.@__BuildControlObjectDataSourceCustomers();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 70 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 50 "TicketPage.aspx"
            global::System.Web.UI.WebControls.GridView @__parser2 = this.@__BuildControlGridViewCustomers();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 69 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 69 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser3 = this.@__BuildControlCustomerFilter();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 70 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 70 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser4 = this.@__BuildControlButton_Search();
            @__parser.AddParsedSubObject(@__parser4);
            
            #line 71 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 71 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser5 = this.@__BuildControlButton_SetCustomer();
            @__parser.AddParsedSubObject(@__parser5);
            
            #line 73 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// UpdatePanel1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.UpdatePanel @__BuildControlUpdatePanel1() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.UpdatePanel1 = @__ctrl;
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control3));
            
            #line 49 "TicketPage.aspx"
            @__ctrl.ID = "UpdatePanel1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// pnlSearch control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Panel @__BuildControlpnlSearch() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.pnlSearch = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 47 "TicketPage.aspx"
            @__ctrl.Attributes["style"] = "DISPLAY: none";
            
            #line default
            
            #line hidden
            
            #line 47 "TicketPage.aspx"
            @__ctrl.ID = "pnlSearch";
            
            #line default
            
            #line hidden
            
            #line 47 "TicketPage.aspx"
            @__ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 47 "TicketPage.aspx"
            @__ctrl.BackColor = System.Drawing.Color.Gray;
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 48 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 49 "TicketPage.aspx"
            global::System.Web.UI.UpdatePanel @__parser1 = this.@__BuildControlUpdatePanel1();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 77 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            return @__ctrl;
        }
        
        /// <summary>
        /// popupextCustomers control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.PopupControlExtender @__BuildControlpopupextCustomers() {
            global::AjaxControlToolkit.PopupControlExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.PopupControlExtender();
            this.popupextCustomers = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 78 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "popupextCustomers";
            
            #line default
            
            #line hidden
            
            #line 78 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "ImageBrowseCustomer";
            
            #line default
            
            #line hidden
            
            #line 78 "TicketPage.aspx"
            @__ctrl.CommitProperty = "value";
            
            #line default
            
            #line hidden
            
            #line 78 "TicketPage.aspx"
            @__ctrl.Position = global::AjaxControlToolkit.PopupControlPopupPosition.Bottom;
            
            #line default
            
            #line hidden
            
            #line 78 "TicketPage.aspx"
            @__ctrl.PopupControlID = "pnlSearch";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control2 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control2(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 40 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 41 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser1 = this.@__BuildControlLabelCustomer();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 41 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;"));
            
            #line 42 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser2 = this.@__BuildControlCustomerName();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 42 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 46 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Image @__parser3 = this.@__BuildControlImageBrowseCustomer();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 48 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("&nbsp;\r\n    "));
            
            #line 48 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ImageButton @__parser4 = this.@__BuildControlButtonClearCustomer();
            @__parser.AddParsedSubObject(@__parser4);
            
            #line 49 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 47 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Panel @__parser5 = this.@__BuildControlpnlSearch();
            @__parser.AddParsedSubObject(@__parser5);
            
            #line 47 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" "));
            
            #line 78 "TicketPage.aspx"
            global::AjaxControlToolkit.PopupControlExtender @__parser6 = this.@__BuildControlpopupextCustomers();
            @__parser.AddParsedSubObject(@__parser6);
            
            #line 79 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n    "));
        }
        
        /// <summary>
        /// UpdatePanel0 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.UpdatePanel @__BuildControlUpdatePanel0() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.UpdatePanel0 = @__ctrl;
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            
            #line 40 "TicketPage.aspx"
            @__ctrl.ID = "UpdatePanel0";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Panel0 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Panel @__BuildControlPanel0() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.Panel0 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 39 "TicketPage.aspx"
            @__ctrl.ID = "Panel0";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 38 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            
            #line 40 "TicketPage.aspx"
            global::System.Web.UI.UpdatePanel @__parser1 = this.@__BuildControlUpdatePanel0();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 80 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelEmail control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelEmail() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelEmail = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 82 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 82 "TicketPage.aspx"
            @__ctrl.ID = "LabelEmail";
            
            #line default
            
            #line hidden
            
            #line 82 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Email control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlEmail() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.Email = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 83 "TicketPage.aspx"
            @__ctrl.SkinID = "MiddleTextBox";
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 83 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            @__ctrl.ID = "Email";
            return @__ctrl;
        }
        
        /// <summary>
        /// CalteVo1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.caltevo_ascx @__BuildControlCalteVo1() {
            global::ASP.caltevo_ascx @__ctrl;
            @__ctrl = new global::ASP.caltevo_ascx();
            this.CalteVo1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 90 "TicketPage.aspx"
            @__ctrl.ID = "CalteVo1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// divCalteVo1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivCalteVo1() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divCalteVo1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 89 "TicketPage.aspx"
            @__ctrl.Attributes["style"] = "border: 1px solid #AAAAAA; background-color: #EEEEEE;";
            
            #line default
            
            #line hidden
            
            #line 89 "TicketPage.aspx"
            @__ctrl.Attributes["class"] = "hiddenItem";
            
            #line default
            
            #line hidden
            
            #line 89 "TicketPage.aspx"
            @__ctrl.ID = "divCalteVo1";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 88 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            
            #line 90 "TicketPage.aspx"
            global::ASP.caltevo_ascx @__parser1 = this.@__BuildControlCalteVo1();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 90 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Text control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::FredCK.FCKeditorV2.FCKeditor @__BuildControlText() {
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new global::FredCK.FCKeditorV2.FCKeditor();
            this.Text = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            
            #line 94 "TicketPage.aspx"
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(600, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 94 "TicketPage.aspx"
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(300, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 94 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "Text";
            
            #line default
            
            #line hidden
            
            #line 93 "TicketPage.aspx"
            @__ctrl.BasePath = "~/FCKeditor/";
            
            #line default
            
            #line hidden
            
            #line 93 "TicketPage.aspx"
            @__ctrl.ToolbarSet = "Basic";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control13 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control13(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 92 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 93 "TicketPage.aspx"
            global::FredCK.FCKeditorV2.FCKeditor @__parser1 = this.@__BuildControlText();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 95 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelProblem control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelProblem() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelProblem = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control13));
            
            #line 91 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelProblem";
            
            #line default
            
            #line hidden
            
            #line 91 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Problem"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Label_ResolutionDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabel_ResolutionDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_ResolutionDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 98 "TicketPage.aspx"
            @__ctrl.ID = "Label_ResolutionDate";
            
            #line default
            
            #line hidden
            
            #line 98 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Date"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ResolutionDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlResolutionDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.ResolutionDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "DateTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ResolutionDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// ImageResolutionDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.ImageButton @__BuildControlImageResolutionDate() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            this.ImageResolutionDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 101 "TicketPage.aspx"
            @__ctrl.ID = "ImageResolutionDate";
            
            #line default
            
            #line hidden
            
            #line 101 "TicketPage.aspx"
            @__ctrl.ImageUrl = "Images/Calendar.gif";
            
            #line default
            
            #line hidden
            
            #line 101 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ImageTooltipCalendar"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CalendarExtenderResolutionDate control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtenderResolutionDate() {
            global::AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.CalendarExtender();
            this.CalendarExtenderResolutionDate = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 102 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "CalendarExtenderResolutionDate";
            
            #line default
            
            #line hidden
            
            #line 102 "TicketPage.aspx"
            @__ctrl.PopupButtonID = "ImageResolutionDate";
            
            #line default
            
            #line hidden
            
            #line 102 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "ResolutionDate";
            
            #line default
            
            #line hidden
            
            #line 102 "TicketPage.aspx"
            @__ctrl.Format = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DateFormat"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Resolution control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::FredCK.FCKeditorV2.FCKeditor @__BuildControlResolution() {
            global::FredCK.FCKeditorV2.FCKeditor @__ctrl;
            @__ctrl = new global::FredCK.FCKeditorV2.FCKeditor();
            this.Resolution = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            
            #line 104 "TicketPage.aspx"
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(600, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 104 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "Resolution";
            
            #line default
            
            #line hidden
            
            #line 105 "TicketPage.aspx"
            @__ctrl.BasePath = "~/FCKeditor/";
            
            #line default
            
            #line hidden
            
            #line 105 "TicketPage.aspx"
            @__ctrl.ToolbarSet = "Basic";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 106 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control14 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control14(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 97 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 98 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser1 = this.@__BuildControlLabel_ResolutionDate();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 99 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 100 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser2 = this.@__BuildControlResolutionDate();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 100 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 101 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ImageButton @__parser3 = this.@__BuildControlImageResolutionDate();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 102 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n      "));
            
            #line 102 "TicketPage.aspx"
            global::AjaxControlToolkit.CalendarExtender @__parser4 = this.@__BuildControlCalendarExtenderResolutionDate();
            @__parser.AddParsedSubObject(@__parser4);
            
            #line 104 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 104 "TicketPage.aspx"
            global::FredCK.FCKeditorV2.FCKeditor @__parser5 = this.@__BuildControlResolution();
            @__parser.AddParsedSubObject(@__parser5);
            
            #line 108 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelResolution control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelResolution() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelResolution = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control14));
            
            #line 96 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelResolution";
            
            #line default
            
            #line hidden
            
            #line 96 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Resolution"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Emails2 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.emails2_ascx @__BuildControlEmails2() {
            global::ASP.emails2_ascx @__ctrl;
            @__ctrl = new global::ASP.emails2_ascx();
            this.Emails2 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 110 "TicketPage.aspx"
            @__ctrl.ID = "Emails2";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control15 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control15(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 109 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 110 "TicketPage.aspx"
            global::ASP.emails2_ascx @__parser1 = this.@__BuildControlEmails2();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 112 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelEmails control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelEmails() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelEmails = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control15));
            
            #line 108 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelEmails";
            
            #line default
            
            #line hidden
            
            #line 108 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Emails"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Jobs control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.jobs_ascx @__BuildControlJobs() {
            global::ASP.jobs_ascx @__ctrl;
            @__ctrl = new global::ASP.jobs_ascx();
            this.Jobs = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 127 "TicketPage.aspx"
            @__ctrl.ID = "Jobs";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control16 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control16(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 126 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 127 "TicketPage.aspx"
            global::ASP.jobs_ascx @__parser1 = this.@__BuildControlJobs();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 128 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelJobs control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelJobs() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelJobs = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16));
            
            #line 124 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelJobs";
            
            #line default
            
            #line hidden
            
            #line 124 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Jobs"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Comments control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.comments_ascx @__BuildControlComments() {
            global::ASP.comments_ascx @__ctrl;
            @__ctrl = new global::ASP.comments_ascx();
            this.Comments = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 137 "TicketPage.aspx"
            @__ctrl.ID = "Comments";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control17 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control17(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 136 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 137 "TicketPage.aspx"
            global::ASP.comments_ascx @__parser1 = this.@__BuildControlComments();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 138 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelComments control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelComments() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelComments = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control17));
            
            #line 134 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelComments";
            
            #line default
            
            #line hidden
            
            #line 134 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Comments"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Attachments control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::attachments_ascx @__BuildControlAttachments() {
            global::attachments_ascx @__ctrl;
            @__ctrl = new global::attachments_ascx();
            this.Attachments = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 146 "TicketPage.aspx"
            @__ctrl.ID = "Attachments";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control18 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control18(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 145 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 146 "TicketPage.aspx"
            global::attachments_ascx @__parser1 = this.@__BuildControlAttachments();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 147 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelAttachments control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelAttachments() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelAttachments = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control18));
            
            #line 144 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelAttachments";
            
            #line default
            
            #line hidden
            
            #line 144 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Attachments"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Logging1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.logging_ascx @__BuildControlLogging1() {
            global::ASP.logging_ascx @__ctrl;
            @__ctrl = new global::ASP.logging_ascx();
            this.Logging1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 155 "TicketPage.aspx"
            @__ctrl.ID = "Logging1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control19 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control19(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 154 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 155 "TicketPage.aspx"
            global::ASP.logging_ascx @__parser1 = this.@__BuildControlLogging1();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 156 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelLogging control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelLogging() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelLogging = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control19));
            
            #line 153 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelLogging";
            
            #line default
            
            #line hidden
            
            #line 153 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Logging"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Confirmation1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.confirmation_ascx @__BuildControlConfirmation1() {
            global::ASP.confirmation_ascx @__ctrl;
            @__ctrl = new global::ASP.confirmation_ascx();
            this.Confirmation1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 164 "TicketPage.aspx"
            @__ctrl.ID = "Confirmation1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control20 method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control20(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 163 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 164 "TicketPage.aspx"
            global::ASP.confirmation_ascx @__parser1 = this.@__BuildControlConfirmation1();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 165 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelConfirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelConfirm() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelConfirm = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control20));
            
            #line 161 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelConfirm";
            
            #line default
            
            #line hidden
            
            #line 161 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Confirmation"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ResolutionTime1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::ASP.resolutiontime_ascx @__BuildControlResolutionTime1() {
            global::ASP.resolutiontime_ascx @__ctrl;
            @__ctrl = new global::ASP.resolutiontime_ascx();
            this.ResolutionTime1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            
            #line 172 "TicketPage.aspx"
            @__ctrl.ID = "ResolutionTime1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control21 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control21(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 171 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      "));
            
            #line 172 "TicketPage.aspx"
            global::ASP.resolutiontime_ascx @__parser1 = this.@__BuildControlResolutionTime1();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 173 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
        }
        
        /// <summary>
        /// TabPanelResolutionTime control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabPanel @__BuildControlTabPanelResolutionTime() {
            global::AjaxControlToolkit.TabPanel @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabPanel();
            this.TabPanelResolutionTime = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control21));
            
            #line 170 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabPanelResolutionTime";
            
            #line default
            
            #line hidden
            
            #line 170 "TicketPage.aspx"
            @__ctrl.HeaderText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ResolutionTime"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// TabContainer1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.TabContainer @__BuildControlTabContainer1() {
            global::AjaxControlToolkit.TabContainer @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.TabContainer();
            this.TabContainer1 = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 90 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "TabContainer1";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 90 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 91 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser1 = this.@__BuildControlTabPanelProblem();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 109 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 110 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser2 = this.@__BuildControlTabPanelResolution();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 113 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 114 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser3 = this.@__BuildControlTabPanelEmails();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 129 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 130 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser4 = this.@__BuildControlTabPanelJobs();
            @__parser.AddParsedSubObject(@__parser4);
            
            #line 139 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 140 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser5 = this.@__BuildControlTabPanelComments();
            @__parser.AddParsedSubObject(@__parser5);
            
            #line 148 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 149 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser6 = this.@__BuildControlTabPanelAttachments();
            @__parser.AddParsedSubObject(@__parser6);
            
            #line 157 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 158 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser7 = this.@__BuildControlTabPanelLogging();
            @__parser.AddParsedSubObject(@__parser7);
            
            #line 166 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            
            #line 167 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser8 = this.@__BuildControlTabPanelConfirm();
            @__parser.AddParsedSubObject(@__parser8);
            
            #line 174 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n    "));
            
            #line 175 "TicketPage.aspx"
            global::AjaxControlToolkit.TabPanel @__parser9 = this.@__BuildControlTabPanelResolutionTime();
            @__parser.AddParsedSubObject(@__parser9);
            
            #line 176 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelRating control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelRating() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelRating = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 178 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 178 "TicketPage.aspx"
            @__ctrl.ID = "LabelRating";
            
            #line default
            
            #line hidden
            
            #line 178 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Rating"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Rating control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.Rating @__BuildControlRating() {
            global::AjaxControlToolkit.Rating @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.Rating();
            this.Rating = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 179 "TicketPage.aspx"
            @__ctrl.EmptyStarCssClass = "emptyRatingStar";
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.FilledStarCssClass = "filledRatingStar";
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.WaitingStarCssClass = "savedRatingStar";
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.StarCssClass = "ratingStar";
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.MaxRating = 5;
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.CurrentRating = 0;
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).Visible = false;
            
            #line default
            
            #line hidden
            
            #line 179 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "Rating";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 180 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            
            #line 179 "TicketPage.aspx"
            @__ctrl.Changed += new AjaxControlToolkit.RatingEventHandler(this.Rating_Changed);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_Save control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 181 "TicketPage.aspx"
            @__ctrl.ID = "Button_Save";
            
            #line default
            
            #line hidden
            
            #line 181 "TicketPage.aspx"
            @__ctrl.OnClientClick = "this.disabled=true";
            
            #line default
            
            #line hidden
            
            #line 181 "TicketPage.aspx"
            @__ctrl.UseSubmitBehavior = false;
            
            #line default
            
            #line hidden
            
            #line 181 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 181 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_Save_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_EmailReply control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_EmailReply() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_EmailReply = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 182 "TicketPage.aspx"
            @__ctrl.ID = "Button_EmailReply";
            
            #line default
            
            #line hidden
            
            #line 182 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email Reply"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 182 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_EmailReply_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_CreateFaq control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_CreateFaq() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_CreateFaq = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 183 "TicketPage.aspx"
            @__ctrl.ID = "Button_CreateFaq";
            
            #line default
            
            #line hidden
            
            #line 183 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Create Faq"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 183 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_CreateFaq_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_Delete control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_Delete() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_Delete = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 185 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 185 "TicketPage.aspx"
            @__ctrl.ID = "Button_Delete";
            
            #line default
            
            #line hidden
            
            #line 185 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Delete"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 185 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_Delete_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_CreateJob control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_CreateJob() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_CreateJob = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 187 "TicketPage.aspx"
            @__ctrl.ID = "Button_CreateJob";
            
            #line default
            
            #line hidden
            
            #line 187 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "CreateJob"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 187 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_Create_Job);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Button_ConvertToJob control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButton_ConvertToJob() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.Button_ConvertToJob = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 188 "TicketPage.aspx"
            @__ctrl.ID = "Button_ConvertToJob";
            
            #line default
            
            #line hidden
            
            #line 188 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ConvertToJob"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 188 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_ConvertTo_Job);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// LabelConfirmation control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabelConfirmation() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelConfirmation = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 190 "TicketPage.aspx"
            @__ctrl.SkinID = "LongLabel";
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 190 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 190 "TicketPage.aspx"
            @__ctrl.ID = "LabelConfirmation";
            
            #line default
            
            #line hidden
            
            #line 190 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Confirmation"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Image_Confirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Image @__BuildControlImage_Confirm() {
            global::System.Web.UI.WebControls.Image @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Image();
            this.Image_Confirm = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 191 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 191 "TicketPage.aspx"
            @__ctrl.ID = "Image_Confirm";
            
            #line default
            
            #line hidden
            
            #line 191 "TicketPage.aspx"
            @__ctrl.ImageUrl = "~/Images/Confirm.gif";
            
            #line default
            
            #line hidden
            
            #line 191 "TicketPage.aspx"
            @__ctrl.Attributes["style"] = "margin: 0pt 4pt;";
            
            #line default
            
            #line hidden
            
            #line 191 "TicketPage.aspx"
            @__ctrl.AlternateText = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Insert"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ConfirmNote control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlConfirmNote() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.ConfirmNote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 199 "TicketPage.aspx"
            @__ctrl.ID = "ConfirmNote";
            
            #line default
            
            #line hidden
            
            #line 199 "TicketPage.aspx"
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(600, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 199 "TicketPage.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            
            #line default
            
            #line hidden
            
            #line 199 "TicketPage.aspx"
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ButtonConfirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButtonConfirm() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.ButtonConfirm = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 201 "TicketPage.aspx"
            @__ctrl.SkinID = "formbutton3_Green";
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 201 "TicketPage.aspx"
            @__ctrl.UseSubmitBehavior = false;
            
            #line default
            
            #line hidden
            
            #line 201 "TicketPage.aspx"
            @__ctrl.ID = "ButtonConfirm";
            
            #line default
            
            #line hidden
            
            #line 201 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Confirm"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 201 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_Confirm_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// ButtonReject control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Button @__BuildControlButtonReject() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.ButtonReject = @__ctrl;
            @__ctrl.TemplateControl = this;
            
            #line 202 "TicketPage.aspx"
            @__ctrl.SkinID = "formbutton3_Red";
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 202 "TicketPage.aspx"
            @__ctrl.UseSubmitBehavior = false;
            
            #line default
            
            #line hidden
            
            #line 202 "TicketPage.aspx"
            @__ctrl.ID = "ButtonReject";
            
            #line default
            
            #line hidden
            
            #line 202 "TicketPage.aspx"
            @__ctrl.Text = @System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Reject"), global::System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
            
            #line 202 "TicketPage.aspx"
            @__ctrl.Click += new global::System.EventHandler(this.Button_Reject_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControl__control22 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControl__control22(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 197 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        <table bgcolor=#F0F0F0>\r\n          <tr>\r\n            <td style=\"width: 300px\">\r\n            "));
            
            #line 199 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser1 = this.@__BuildControlConfirmNote();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 200 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            
            #line 201 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser2 = this.@__BuildControlButtonConfirm();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 201 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            
            #line 202 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser3 = this.@__BuildControlButtonReject();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 202 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            </td>\r\n          </tr>\r\n        </table>\r\n    "));
        }
        
        /// <summary>
        /// UpdatePanelConfirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.UpdatePanel @__BuildControlUpdatePanelConfirm() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.UpdatePanelConfirm = @__ctrl;
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control22));
            
            #line 197 "TicketPage.aspx"
            @__ctrl.ID = "UpdatePanelConfirm";
            
            #line default
            
            #line hidden
            
            #line 197 "TicketPage.aspx"
            @__ctrl.UpdateMode = System.Web.UI.UpdatePanelUpdateMode.Always;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// pnlConfirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Panel @__BuildControlpnlConfirm() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.pnlConfirm = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 195 "TicketPage.aspx"
            @__ctrl.Attributes["style"] = "display:none";
            
            #line default
            
            #line hidden
            
            #line 195 "TicketPage.aspx"
            @__ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 195 "TicketPage.aspx"
            @__ctrl.ID = "pnlConfirm";
            
            #line default
            
            #line hidden
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 196 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            
            #line 197 "TicketPage.aspx"
            global::System.Web.UI.UpdatePanel @__parser1 = this.@__BuildControlUpdatePanelConfirm();
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 204 "TicketPage.aspx"
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// popupextConfirm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::AjaxControlToolkit.PopupControlExtender @__BuildControlpopupextConfirm() {
            global::AjaxControlToolkit.PopupControlExtender @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.PopupControlExtender();
            this.popupextConfirm = @__ctrl;
            ((global::System.Web.UI.Control)@__ctrl).TemplateControl = this;
            ((global::System.Web.UI.Control)@__ctrl).ApplyStyleSheetSkin(this.Page);
            
            #line 204 "TicketPage.aspx"
            ((global::System.Web.UI.Control)@__ctrl).ID = "popupextConfirm";
            
            #line default
            
            #line hidden
            
            #line 204 "TicketPage.aspx"
            ((global::System.Web.UI.ExtenderControl)@__ctrl).TargetControlID = "Image_Confirm";
            
            #line default
            
            #line hidden
            
            #line 204 "TicketPage.aspx"
            @__ctrl.PopupControlID = "pnlConfirm";
            
            #line default
            
            #line hidden
            
            #line 204 "TicketPage.aspx"
            @__ctrl.Position = global::AjaxControlToolkit.PopupControlPopupPosition.Right;
            
            #line default
            
            #line hidden
            
            #line 204 "TicketPage.aspx"
            @__ctrl.CommitProperty = "value";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// CheckBox_EmailReply control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_EmailReply() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.CheckBox_EmailReply = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 207 "TicketPage.aspx"
            @__ctrl.ID = "CheckBox_EmailReply";
            
            #line default
            
            #line hidden
            
            #line 207 "TicketPage.aspx"
            @__ctrl.Text = "Email reply";
            
            #line default
            
            #line hidden
            
            #line 207 "TicketPage.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 207 "TicketPage.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            
            #line 207 "TicketPage.aspx"
            @__ctrl.CheckedChanged += new System.EventHandler(this.CheckBox_ResolutionSendReply_CheckedChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Label_EmailTo control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.Label @__BuildControlLabel_EmailTo() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label_EmailTo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 210 "TicketPage.aspx"
            @__ctrl.ID = "Label_EmailTo";
            
            #line default
            
            #line hidden
            
            #line 210 "TicketPage.aspx"
            @__ctrl.Text = "To:";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// EmailTo control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        global::System.Web.UI.WebControls.TextBox @__BuildControlEmailTo() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.EmailTo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            
            #line 211 "TicketPage.aspx"
            @__ctrl.ID = "EmailTo";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// @__BuildControlContent1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            
            #line 3 "TicketPage.aspx"
            global::ASP.listheader_ascx @__parser1 = this.@__BuildControlListHeader1();
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__parser1);
            
            #line 5 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser2 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__parser2);
            
            #line 8 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser3 = this.@__BuildControlLabelNumber();
            @__parser.AddParsedSubObject(@__parser3);
            
            #line 9 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser4 = this.@__BuildControlNumber();
            @__parser.AddParsedSubObject(@__parser4);
            
            #line 10 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser5 = this.@__BuildControlLabelTypeList();
            @__parser.AddParsedSubObject(@__parser5);
            
            #line 11 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser6 = this.@__BuildControlTypeList();
            @__parser.AddParsedSubObject(@__parser6);
            
            #line 12 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser7 = this.@__BuildControlLabelCategoryList();
            @__parser.AddParsedSubObject(@__parser7);
            
            #line 13 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser8 = this.@__BuildControlCategoryList();
            @__parser.AddParsedSubObject(@__parser8);
            
            #line 14 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser9 = this.@__BuildControlLabelPriorityList();
            @__parser.AddParsedSubObject(@__parser9);
            
            #line 15 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser10 = this.@__BuildControlPriorityList();
            @__parser.AddParsedSubObject(@__parser10);
            
            #line 16 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser11 = this.@__BuildControlLabelChannelList();
            @__parser.AddParsedSubObject(@__parser11);
            
            #line 17 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser12 = this.@__BuildControlChannelList();
            @__parser.AddParsedSubObject(@__parser12);
            
            #line 18 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser13 = this.@__BuildControlLabelStatusList();
            @__parser.AddParsedSubObject(@__parser13);
            
            #line 19 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser14 = this.@__BuildControlStatusList();
            @__parser.AddParsedSubObject(@__parser14);
            
            #line 20 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser15 = this.@__BuildControlLabel_Date();
            @__parser.AddParsedSubObject(@__parser15);
            
            #line 22 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser16 = this.@__BuildControlDate();
            @__parser.AddParsedSubObject(@__parser16);
            
            #line 23 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ImageButton @__parser17 = this.@__BuildControlImageDate();
            @__parser.AddParsedSubObject(@__parser17);
            
            #line 24 "TicketPage.aspx"
            global::AjaxControlToolkit.CalendarExtender @__parser18 = this.@__BuildControlCalendarExtenderDate();
            @__parser.AddParsedSubObject(@__parser18);
            
            #line 25 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser19 = this.@__BuildControlLabelDateDue();
            @__parser.AddParsedSubObject(@__parser19);
            
            #line 27 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser20 = this.@__BuildControlDateDue();
            @__parser.AddParsedSubObject(@__parser20);
            
            #line 28 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ImageButton @__parser21 = this.@__BuildControlImageDateDue();
            @__parser.AddParsedSubObject(@__parser21);
            
            #line 29 "TicketPage.aspx"
            global::AjaxControlToolkit.CalendarExtender @__parser22 = this.@__BuildControlCalendarExtenderDateDue();
            @__parser.AddParsedSubObject(@__parser22);
            
            #line 30 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser23 = this.@__BuildControlLabelDateClosed();
            @__parser.AddParsedSubObject(@__parser23);
            
            #line 32 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser24 = this.@__BuildControlDateClosed();
            @__parser.AddParsedSubObject(@__parser24);
            
            #line 33 "TicketPage.aspx"
            global::System.Web.UI.WebControls.ImageButton @__parser25 = this.@__BuildControlImageDateClosed();
            @__parser.AddParsedSubObject(@__parser25);
            
            #line 34 "TicketPage.aspx"
            global::AjaxControlToolkit.CalendarExtender @__parser26 = this.@__BuildControlCalendarExtenderDateClosed();
            @__parser.AddParsedSubObject(@__parser26);
            
            #line 35 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser27 = this.@__BuildControlLabelTeamList();
            @__parser.AddParsedSubObject(@__parser27);
            
            #line 36 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser28 = this.@__BuildControlTeamList();
            @__parser.AddParsedSubObject(@__parser28);
            
            #line 37 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser29 = this.@__BuildControlLabelUserList();
            @__parser.AddParsedSubObject(@__parser29);
            
            #line 38 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser30 = this.@__BuildControlUserList();
            @__parser.AddParsedSubObject(@__parser30);
            
            #line 39 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser31 = this.@__BuildControlLabelAdminList();
            @__parser.AddParsedSubObject(@__parser31);
            
            #line 40 "TicketPage.aspx"
            global::System.Web.UI.WebControls.DropDownList @__parser32 = this.@__BuildControlAdminList();
            @__parser.AddParsedSubObject(@__parser32);
            
            #line 41 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser33 = this.@__BuildControlLabelSubject();
            @__parser.AddParsedSubObject(@__parser33);
            
            #line 42 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser34 = this.@__BuildControlSubject();
            @__parser.AddParsedSubObject(@__parser34);
            
            #line 38 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Panel @__parser35 = this.@__BuildControlPanel0();
            @__parser.AddParsedSubObject(@__parser35);
            
            #line 82 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser36 = this.@__BuildControlLabelEmail();
            @__parser.AddParsedSubObject(@__parser36);
            
            #line 83 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser37 = this.@__BuildControlEmail();
            @__parser.AddParsedSubObject(@__parser37);
            
            #line 89 "TicketPage.aspx"
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__parser38 = this.@__BuildControldivCalteVo1();
            @__parser.AddParsedSubObject(@__parser38);
            
            #line 90 "TicketPage.aspx"
            global::AjaxControlToolkit.TabContainer @__parser39 = this.@__BuildControlTabContainer1();
            @__parser.AddParsedSubObject(@__parser39);
            
            #line 178 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser40 = this.@__BuildControlLabelRating();
            @__parser.AddParsedSubObject(@__parser40);
            
            #line 179 "TicketPage.aspx"
            global::AjaxControlToolkit.Rating @__parser41 = this.@__BuildControlRating();
            @__parser.AddParsedSubObject(@__parser41);
            
            #line 181 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser42 = this.@__BuildControlButton_Save();
            @__parser.AddParsedSubObject(@__parser42);
            
            #line 182 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser43 = this.@__BuildControlButton_EmailReply();
            @__parser.AddParsedSubObject(@__parser43);
            
            #line 183 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser44 = this.@__BuildControlButton_CreateFaq();
            @__parser.AddParsedSubObject(@__parser44);
            
            #line 185 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser45 = this.@__BuildControlButton_Delete();
            @__parser.AddParsedSubObject(@__parser45);
            
            #line 187 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser46 = this.@__BuildControlButton_CreateJob();
            @__parser.AddParsedSubObject(@__parser46);
            
            #line 188 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Button @__parser47 = this.@__BuildControlButton_ConvertToJob();
            @__parser.AddParsedSubObject(@__parser47);
            
            #line 190 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser48 = this.@__BuildControlLabelConfirmation();
            @__parser.AddParsedSubObject(@__parser48);
            
            #line 191 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Image @__parser49 = this.@__BuildControlImage_Confirm();
            @__parser.AddParsedSubObject(@__parser49);
            
            #line 195 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Panel @__parser50 = this.@__BuildControlpnlConfirm();
            @__parser.AddParsedSubObject(@__parser50);
            
            #line 204 "TicketPage.aspx"
            global::AjaxControlToolkit.PopupControlExtender @__parser51 = this.@__BuildControlpopupextConfirm();
            @__parser.AddParsedSubObject(@__parser51);
            
            #line 207 "TicketPage.aspx"
            global::System.Web.UI.WebControls.CheckBox @__parser52 = this.@__BuildControlCheckBox_EmailReply();
            @__parser.AddParsedSubObject(@__parser52);
            
            #line 210 "TicketPage.aspx"
            global::System.Web.UI.WebControls.Label @__parser53 = this.@__BuildControlLabel_EmailTo();
            @__parser.AddParsedSubObject(@__parser53);
            
            #line 211 "TicketPage.aspx"
            global::System.Web.UI.WebControls.TextBox @__parser54 = this.@__BuildControlEmailTo();
            @__parser.AddParsedSubObject(@__parser54);
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.@__RenderContent1));
        }
        
        private void @__RenderContent1(global::System.Web.UI.HtmlTextWriter @__w, System.Web.UI.Control parameterContainer) {
            
            #line 213 "TicketPage.aspx"
            @__w.Write("\r\n\r\n");
            
            #line 216 "TicketPage.aspx"
            if (GLOBAL.m_bQuameNo) {
                
                #line default
                #line hidden
                @__w.Write("\r\n<script type=\"text/javascript\">\r\n  function QuameNo_UpdateTicketCategory() {\r\n    //var CalteVo1 = document.getElementById(\'ctl00_ContentPlaceHolder1_divCalteVo" +
                        "1\');\r\n    var CalteVo1 = document.getElementById(\'");
                
                #line 220 "TicketPage.aspx"
                @__w.Write(this.divCalteVo1.ClientID);
                
                #line default
                #line hidden
                @__w.Write("\');\r\n    var oDDL = document.getElementById(\"");
                
                #line 221 "TicketPage.aspx"
                @__w.Write(this.CategoryList.ClientID);
                
                #line default
                #line hidden
                this.WriteUTF8ResourceString(@__w, 3480, 332, false);
                
                #line 223 "TicketPage.aspx"
                @__w.Write(System.Configuration.ConfigurationManager.AppSettings["QuameNoVyvojUrl"].ToString());
                
                #line default
                #line hidden
                @__w.Write("\';\r\n      window.location.href = url;\r\n    }\r\n    return false;\r\n  }\r\n</script>\r\n");
                
                #line 227 "TicketPage.aspx"
            }
            
            #line default
            #line hidden
            
            #line 228 "TicketPage.aspx"
            if (this.m_bResolutionReadOnly) {
                
                #line default
                #line hidden
                @__w.Write("\r\n<script language=\"javascript\">\r\n  function FCKeditor_OnComplete()\r\n  {\r\n    oEditor = FCK" +
                        "editorAPI.GetInstance(\'");
                
                #line 232 "TicketPage.aspx"
                @__w.Write(this.Resolution.ClientID);
                
                #line default
                #line hidden
                @__w.Write("\');\r\n    if (oEditor != null)\r\n    {\r\n      if (oEditor.EditorDocument != null && o" +
                        "Editor.EditorDocument.body != null)\r\n        oEditor.EditorDocument.body.dis" +
                        "abled=true;\r\n    }\r\n  }\r\n</script>\r\n");
                
                #line 238 "TicketPage.aspx"
            }
            
            #line default
            #line hidden
            
            #line 240 "TicketPage.aspx"
            parameterContainer.Controls[0].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n\r\n  ");
            
            #line 244 "TicketPage.aspx"
            parameterContainer.Controls[1].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n  <br />\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        ");
            
            #line 249 "TicketPage.aspx"
            parameterContainer.Controls[2].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 250 "TicketPage.aspx"
            parameterContainer.Controls[3].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 251 "TicketPage.aspx"
            parameterContainer.Controls[4].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 252 "TicketPage.aspx"
            parameterContainer.Controls[5].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 253 "TicketPage.aspx"
            parameterContainer.Controls[6].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 254 "TicketPage.aspx"
            parameterContainer.Controls[7].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 255 "TicketPage.aspx"
            parameterContainer.Controls[8].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n        ");
            
            #line 256 "TicketPage.aspx"
            parameterContainer.Controls[9].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 257 "TicketPage.aspx"
            parameterContainer.Controls[10].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 258 "TicketPage.aspx"
            parameterContainer.Controls[11].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 259 "TicketPage.aspx"
            parameterContainer.Controls[12].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 260 "TicketPage.aspx"
            parameterContainer.Controls[13].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("</td>\r\n      <td>\r\n        ");
            
            #line 264 "TicketPage.aspx"
            parameterContainer.Controls[14].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 266 "TicketPage.aspx"
            parameterContainer.Controls[15].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 267 "TicketPage.aspx"
            parameterContainer.Controls[16].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 268 "TicketPage.aspx"
            parameterContainer.Controls[17].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n        <br />\r\n        ");
            
            #line 269 "TicketPage.aspx"
            parameterContainer.Controls[18].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 270 "TicketPage.aspx"
            parameterContainer.Controls[19].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 270 "TicketPage.aspx"
            parameterContainer.Controls[20].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 271 "TicketPage.aspx"
            parameterContainer.Controls[21].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n\r\n        ");
            
            #line 273 "TicketPage.aspx"
            parameterContainer.Controls[22].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 274 "TicketPage.aspx"
            parameterContainer.Controls[23].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 275 "TicketPage.aspx"
            parameterContainer.Controls[24].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 276 "TicketPage.aspx"
            parameterContainer.Controls[25].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n\r\n        ");
            
            #line 278 "TicketPage.aspx"
            parameterContainer.Controls[26].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 279 "TicketPage.aspx"
            parameterContainer.Controls[27].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 280 "TicketPage.aspx"
            parameterContainer.Controls[28].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 281 "TicketPage.aspx"
            parameterContainer.Controls[29].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n        ");
            
            #line 282 "TicketPage.aspx"
            parameterContainer.Controls[30].RenderControl(@__w);
            
            #line default
            #line hidden
            
            #line 282 "TicketPage.aspx"
            parameterContainer.Controls[31].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("</td>\r\n    </tr>\r\n  </table>\r\n  ");
            
            #line 288 "TicketPage.aspx"
            parameterContainer.Controls[32].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 289 "TicketPage.aspx"
            parameterContainer.Controls[33].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("&nbsp;<br />\r\n\r\n  ");
            
            #line 295 "TicketPage.aspx"
            parameterContainer.Controls[34].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 296 "TicketPage.aspx"
            parameterContainer.Controls[35].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 297 "TicketPage.aspx"
            parameterContainer.Controls[36].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n  <br />\r\n\r\n");
            
            #line 300 "TicketPage.aspx"
            if (GLOBAL.m_bQuameNo) {
                
                #line default
                #line hidden
                
                #line 301 "TicketPage.aspx"
                parameterContainer.Controls[37].RenderControl(@__w);
                
                #line default
                #line hidden
                @__w.Write("\r\n");
                
                #line 302 "TicketPage.aspx"
            }
            
            #line default
            #line hidden
            
            #line 304 "TicketPage.aspx"
            parameterContainer.Controls[38].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n  ");
            
            #line 305 "TicketPage.aspx"
            parameterContainer.Controls[39].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("&nbsp;");
            
            #line 305 "TicketPage.aspx"
            parameterContainer.Controls[40].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  <br />\r\n  ");
            
            #line 306 "TicketPage.aspx"
            parameterContainer.Controls[41].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 307 "TicketPage.aspx"
            parameterContainer.Controls[42].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 308 "TicketPage.aspx"
            parameterContainer.Controls[43].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 309 "TicketPage.aspx"
            parameterContainer.Controls[44].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 310 "TicketPage.aspx"
            parameterContainer.Controls[45].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 311 "TicketPage.aspx"
            parameterContainer.Controls[46].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  <br />\r\n  <br />\r\n  ");
            
            #line 314 "TicketPage.aspx"
            parameterContainer.Controls[47].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 315 "TicketPage.aspx"
            parameterContainer.Controls[48].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 316 "TicketPage.aspx"
            parameterContainer.Controls[49].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 317 "TicketPage.aspx"
            parameterContainer.Controls[50].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n\r\n  ");
            
            #line 319 "TicketPage.aspx"
            parameterContainer.Controls[51].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n  ");
            
            #line 320 "TicketPage.aspx"
            parameterContainer.Controls[52].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("\r\n  ");
            
            #line 321 "TicketPage.aspx"
            parameterContainer.Controls[53].RenderControl(@__w);
            
            #line default
            #line hidden
            @__w.Write("<br />\r\n");
        }
        
        /// <summary>
        /// @__BuildControlTree control.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        private void @__BuildControlTree(ASP.ticketpage_aspx @__ctrl) {
            
            #line 1 "TicketPage.aspx"
            @__ctrl.MasterPageFile = "~/Navigation.master";
            
            #line default
            
            #line hidden
            
            #line 1 "TicketPage.aspx"
            @__ctrl.EnableEventValidation = false;
            
            #line default
            
            #line hidden
            
            #line 1 "TicketPage.aspx"
            @__ctrl.Theme = "Basic";
            
            #line default
            
            #line hidden
            
            #line 1 "TicketPage.aspx"
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            
            #line default
            
            #line hidden
            @__ctrl.InitializeCulture();
            @__ctrl.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            global::System.Web.UI.IParserAccessor @__parser;
            @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// FrameworkInitialize method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(ticketpage_aspx.@__stringResource, 0);
            @__BuildControlTree(this);
            this.AddWrappedFileDependencies(ticketpage_aspx.@__fileDependencies);
        }
        
        /// <summary>
        /// GetTypeHashCode method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        public override int GetTypeHashCode() {
            return -1894021266;
        }
        
        /// <summary>
        /// ProcessRequest method.
        /// </summary>
        /// <remarks>
        /// Auto-generated method.
        /// </remarks>
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
