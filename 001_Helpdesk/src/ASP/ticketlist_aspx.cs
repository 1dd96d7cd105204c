/*
 * Builds the ticket list page's control tree in code rather than from markup. FrameworkInitialize
 * registers BuildContent as the template for the master page's ContentPlaceHolder1. BuildContent
 * then creates, in render order, the list header, column and filter user controls, an error label,
 * the ticket data source, a conditionally updated panel holding the ticket grid, a progress image,
 * the action buttons and a collapsible bulk-attribute panel. Each control is stored in the
 * matching field of the TicketList base class, whose event handlers use those fields or find
 * template children by ID. Grid columns are template fields whose children fill themselves from
 * the row's data item in DataBinding handlers.
 */
using System;
using System.Collections.Specialized;
using System.Globalization;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace ASP
{
    /// <summary>
    /// Derives from TicketList so the handlers declared there can be wired to the controls built
    /// here, and so the assignments below fill the protected fields those handlers read.
    /// </summary>
    public class ticketlist_aspx : TicketList
    {
        public ticketlist_aspx()
        {
            // Sets the page's app-relative virtual path, which the framework uses as the base when
            // it resolves the ~ URLs given to controls below.
            AppRelativeVirtualPath = "~/TicketList.aspx";
        }

        protected override void FrameworkInitialize()
        {
            base.FrameworkInitialize();

            // Master page, theme and view-state settings are assigned during framework
            // initialization, before the page's init stages; MasterPageFile and Theme can no
            // longer be changed after PreInit.
            MasterPageFile = "~/Navigation.master";
            EnableEventValidation = false;
            Theme = "Basic";
            ViewStateEncryptionMode = ViewStateEncryptionMode.Never;
            InitializeCulture();
            // BuildContent does not run here; the master page instantiates this template into
            // ContentPlaceHolder1 when it builds its own tree, so every field assigned in
            // BuildContent stays null until then.
            AddContentTemplate("ContentPlaceHolder1", new CompiledTemplateBuilder(BuildContent));
            AddText(this, "\r\n");
        }

        #region Helpers

        /// <summary>
        /// Reads a string for the current UI culture from the global resource class named Resource;
        /// a null resource value becomes an empty string through Convert.ToString, so callers never
        /// receive null.
        /// </summary>
        private string Res(string key)
        {
            return Convert.ToString(GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Formats a bound value with the current culture; both null and DBNull come out as an
        /// empty string.
        /// </summary>
        private static string AsText(object value)
        {
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Adds literal markup through IParserAccessor, the same entry the page parser uses, so
        /// each container receives its children as parsed sub-objects just as it would from markup.
        /// </summary>
        private static void AddText(Control parent, string text)
        {
            ((IParserAccessor)parent).AddParsedSubObject(new LiteralControl(text));
        }

        /// <summary>
        /// Children are appended in call order, so the order of AddChild and AddText calls is the
        /// rendered order.
        /// </summary>
        private static void AddChild(Control parent, Control child)
        {
            ((IParserAccessor)parent).AddParsedSubObject(child);
        }

        /// <summary>
        /// Reads a field of the current row: a control inside a grid template has the grid row as
        /// binding container, and that row exposes the item being bound. Used only from DataBinding
        /// handlers, when the row's data item is set.
        /// </summary>
        private static object ItemValue(Control control, string field)
        {
            IDataItemContainer row = (IDataItemContainer)control.BindingContainer;
            return DataBinder.Eval(row.DataItem, field);
        }

        /// <summary>
        /// Gives a new control the page as template control and applies the page's stylesheet-theme
        /// skin, which is chosen by control type and SkinID, so any SkinID must be set before this
        /// call. The ID is assigned only when one is given; callers that pass null set the ID
        /// themselves afterwards.
        /// </summary>
        private T Prepare<T>(T control, string id) where T : Control
        {
            control.TemplateControl = this;
            control.ApplyStyleSheetSkin(this);
            if (id != null)
            {
                control.ID = id;
            }
            return control;
        }

        #endregion

        #region Content

        /// <summary>
        /// Fills the content placeholder in display order, with the literal strings as the markup
        /// between controls. Each control is stored in its base-class field before it is added. IDs
        /// such as ObjectDataSource1, PanelUpdate, PanelUpdate0 and ImageExpandCollapse are also
        /// referenced as strings elsewhere, so a rename must update those references too.
        /// </summary>
        private void BuildContent(Control container)
        {
            AddText(container, "\r\n");

            listheader_ascx listHeader = new listheader_ascx();
            ListHeader1 = listHeader;
            // Each user control is initialized against the page before it is added, which attaches
            // it to the page and lets it build its own children.
            listHeader.InitializeAsUserControl(Page);
            listHeader.ID = "ListHeader1";
            AddChild(container, listHeader);
            AddText(container, "<br />\r\n");

            listcolumns_ascx listColumns = new listcolumns_ascx();
            ListColumns1 = listColumns;
            listColumns.InitializeAsUserControl(Page);
            listColumns.ID = "ListColumns1";
            AddChild(container, listColumns);
            AddText(container, "\r\n");

            listfilter_ascx listFilter = new listfilter_ascx();
            ListFilter = listFilter;
            listFilter.InitializeAsUserControl(Page);
            listFilter.ID = "ListFilter";
            AddChild(container, listFilter);
            AddText(container, "\r\n");

            // Hidden red label without theming; GridView1_Sorting shows it with a message when the
            // selected view is not the first one and hides it otherwise.
            Label errorLabel = Prepare(new Label(), "Label1");
            Label1 = errorLabel;
            errorLabel.EnableTheming = false;
            errorLabel.ForeColor = System.Drawing.Color.Red;
            errorLabel.Visible = false;
            AddChild(container, errorLabel);
            AddText(container, "\r\n\r\n");

            // The data source is placed in the tree before the grid; the grid finds it by the ID
            // ObjectDataSource1 through DataSourceID.
            AddChild(container, BuildTicketSource());
            AddText(container, "\r\n\r\n");

            UpdatePanel updatePanel = new UpdatePanel();
            OuterUpdatePanel = updatePanel;
            updatePanel.TemplateControl = this;
            // The grid is created inside the panel's content template, so GridView1 is assigned
            // when the UpdatePanel instantiates that template rather than at this line.
            updatePanel.ContentTemplate = new CompiledTemplateBuilder(panelContent =>
            {
                AddText(panelContent, "\r\n  ");
                AddChild(panelContent, BuildTicketGrid());
                AddText(panelContent, "\r\n");
            });
            updatePanel.ID = "OuterUpdatePanel";
            // In conditional mode the panel refreshes on an asynchronous postback only when the
            // postback comes from a control inside it or the panel is told to update. Row clicks,
            // sorting and paging in the grid therefore refresh just this region.
            updatePanel.UpdateMode = UpdatePanelUpdateMode.Conditional;
            AddChild(container, updatePanel);
            AddText(container, "\r\n");

            UpdateProgress progress = new UpdateProgress();
            UpdateProgress1 = progress;
            progress.TemplateControl = this;
            progress.ProgressTemplate = new CompiledTemplateBuilder(progressContent =>
            {
                Image progressImage = Prepare(new Image(), "ProgressImage");
                progressImage.ImageUrl = "~/images/ProgressIndicator.gif";
                AddChild(progressContent, progressImage);
            });
            progress.ID = "UpdateProgress1";
            // DisplayAfter is in milliseconds, so the progress image appears almost as soon as an
            // asynchronous postback starts.
            progress.DisplayAfter = 1;
            AddChild(container, progress);
            AddText(container, " \r\n\r\n<br />\r\n");

            // Insert, Delete, Export and ShowComments are resource-labelled buttons placed outside
            // OuterUpdatePanel; their click handlers are in the base class.
            Button_Insert = BuildButton("Button_Insert", "Insert", "Insert", Button_Insert_Click);
            AddChild(container, Button_Insert);
            AddText(container, "\r\n");

            Button_Delete = BuildButton("Button_Delete", "Delete", "Delete", Button_Delete_Click);
            AddChild(container, Button_Delete);
            AddText(container, "\r\n");

            Button_Export = BuildButton("Button_Export", "Export", "ExportToExcel", Button_Export_Click);
            AddChild(container, Button_Export);
            AddText(container, "\r\n");

            Button_ShowComments = BuildButton("Button_ShowComments", "ShowComments", "ShowComments", Button_ShowComments_Click);
            AddChild(container, Button_ShowComments);
            AddText(container, "<br />\r\n<br />\r\n\r\n");

            AddChild(container, BuildUpdateHeaderPanel());
            AddText(container, "\r\n<div style=\"margin: 0pt 0pt;\">\r\n");
            AddChild(container, BuildAttributePanel());
            AddText(container, "\r\n</div>\r\n");

            // Collapses PanelUpdate and lets clicks on the PanelUpdate0 header toggle it in the
            // browser; the string IDs must match those set in BuildUpdateHeaderPanel and
            // BuildAttributePanel. The panel starts collapsed, and the extender swaps the
            // ImageExpandCollapse picture between expand.gif and collapse.gif, matching the
            // button's initial picture.
            AjaxControlToolkit.CollapsiblePanelExtender extender = new AjaxControlToolkit.CollapsiblePanelExtender();
            CollapsiblePanelExtender1 = extender;
            Prepare(extender, "CollapsiblePanelExtender1");
            extender.TargetControlID = "PanelUpdate";
            extender.ExpandControlID = "PanelUpdate0";
            extender.CollapseControlID = "PanelUpdate0";
            extender.Collapsed = true;
            extender.ImageControlID = "ImageExpandCollapse";
            extender.ExpandedImage = "~/images/collapse.gif";
            extender.CollapsedImage = "~/images/expand.gif";
            // Suppressing the postback keeps the header's ImageButton from submitting the form
            // when it is clicked to expand or collapse.
            extender.SuppressPostBack = true;
            AddChild(container, extender);
            AddText(container, "\r\n\r\n");
        }

        /// <summary>
        /// Select calls GLOBAL.GetTickets with nCustomerID and nArchive, taken from the CustomerID
        /// and Archive query-string values and converted to Int32. Delete calls GLOBAL.DeleteTicket
        /// with TICKET_ID, which the grid fills from the row's data key because DataKeyNames is
        /// TICKET_ID. For example, deleting a row whose key is 42 calls DeleteTicket with 42.
        /// </summary>
        private ObjectDataSource BuildTicketSource()
        {
            ObjectDataSource source = new ObjectDataSource();
            ObjectDataSource1 = source;
            source.TemplateControl = this;
            source.ID = "ObjectDataSource1";
            source.SelectMethod = "GetTickets";
            source.TypeName = "GLOBAL";
            source.DeleteMethod = "DeleteTicket";
            source.SelectParameters.Add(new QueryStringParameter("nCustomerID", TypeCode.Int32, "CustomerID"));
            source.SelectParameters.Add(new QueryStringParameter("nArchive", TypeCode.Int32, "Archive"));
            source.DeleteParameters.Add(new Parameter("TICKET_ID", TypeCode.Int32));
            return source;
        }

        /// <summary>
        /// Creates a themed button with resource text, an optional resource tooltip (skipped when
        /// toolTipKey is null) and the given click handler.
        /// </summary>
        private Button BuildButton(string id, string textKey, string toolTipKey, EventHandler click)
        {
            Button button = Prepare(new Button(), id);
            button.Text = Res(textKey);
            if (toolTipKey != null)
            {
                button.ToolTip = Res(toolTipKey);
            }
            button.Click += click;
            return button;
        }

        /// <summary>
        /// Builds the clickable header of the collapsible attribute panel: a bold dark-red label
        /// and the ImageExpandCollapse button whose picture the extender swaps. The label is
        /// prepared without an ID and receives LabelUpdate afterwards.
        /// </summary>
        private Panel BuildUpdateHeaderPanel()
        {
            Panel panel = Prepare(new Panel(), "PanelUpdate0");
            PanelUpdate0 = panel;
            AddText(panel, " \r\n");

            Label updateLabel = Prepare(new Label(), null);
            LabelUpdate = updateLabel;
            updateLabel.EnableTheming = false;
            updateLabel.Font.Bold = true;
            updateLabel.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
            updateLabel.ID = "LabelUpdate";
            updateLabel.Text = Res("Update");
            AddChild(panel, updateLabel);
            AddText(panel, "\r\n");

            ImageButton expandCollapse = Prepare(new ImageButton(), "ImageExpandCollapse");
            ImageExpandCollapse = expandCollapse;
            expandCollapse.ImageUrl = "~/images/expand.gif";
            expandCollapse.ToolTip = Res("Update");
            AddChild(panel, expandCollapse);
            AddText(panel, "\r\n");

            return panel;
        }

        /// <summary>
        /// SkinID is set before Prepare so that the skin applied there is the LabelCheckBox skin
        /// rather than the default CheckBox skin.
        /// </summary>
        private CheckBox BuildAttributeCheckBox(string id, string textKey)
        {
            CheckBox checkBox = new CheckBox();
            checkBox.SkinID = "LabelCheckBox";
            Prepare(checkBox, id);
            checkBox.Text = Res(textKey);
            return checkBox;
        }

        /// <summary>
        /// Builds the collapsible bulk-edit panel: six checkbox and drop-down pairs (admin, team,
        /// status, category, priority, channel) followed by the action buttons. SetAttributes_Click
        /// in the base class reads each pair, sending SelectedIndex + 1 for a checked box and 0 for
        /// an unchecked one.
        /// </summary>
        private Panel BuildAttributePanel()
        {
            Panel panel = Prepare(new Panel(), "PanelUpdate");
            PanelUpdate = panel;
            panel.CssClass = "FixCollapsiblePanelInitialState";
            AddText(panel, "\r\n  ");

            CheckBox_Admin = BuildAttributeCheckBox("CheckBox_Admin", "Assigned_To");
            AddChild(panel, CheckBox_Admin);
            AdminList = Prepare(new DropDownList(), "AdminList");
            AddChild(panel, AdminList);
            AddText(panel, "<br />\r\n  ");

            CheckBox_Team = BuildAttributeCheckBox("CheckBox_Team", "Team");
            AddChild(panel, CheckBox_Team);
            TeamList = Prepare(new DropDownList(), "TeamList");
            AddChild(panel, TeamList);
            AddText(panel, "<br />\r\n  ");

            CheckBox_Status = BuildAttributeCheckBox("CheckBox_Status", "Status");
            AddChild(panel, CheckBox_Status);
            StatusList = Prepare(new DropDownList(), "StatusList");
            AddChild(panel, StatusList);
            AddText(panel, "<br />\r\n  ");

            CheckBox_Category = BuildAttributeCheckBox("CheckBox_Category", "Category");
            AddChild(panel, CheckBox_Category);
            CategoryList = Prepare(new DropDownList(), "CategoryList");
            AddChild(panel, CategoryList);
            AddText(panel, "<br />\r\n  ");

            CheckBox_Priority = BuildAttributeCheckBox("CheckBox_Priority", "Priority");
            AddChild(panel, CheckBox_Priority);
            PriorityList = Prepare(new DropDownList(), "PriorityList");
            AddChild(panel, PriorityList);
            AddText(panel, "<br />\r\n  ");

            CheckBox_Channel = BuildAttributeCheckBox("CheckBox_Channel", "Channel");
            AddChild(panel, CheckBox_Channel);
            ChannelList = Prepare(new DropDownList(), "ChannelList");
            AddChild(panel, ChannelList);
            AddText(panel, "<br />\r\n  ");

            Button_SetAttributes = BuildButton("Button_SetAttributes", "OK", null, Button_SetAttributes_Click);
            AddChild(panel, Button_SetAttributes);
            AddText(panel, "\r\n  ");

            Button_DeleteConfirms = BuildButton("Button_DeleteConfirms", "DeleteConfirms", null, Button_DeleteConfirms_Click);
            AddChild(panel, Button_DeleteConfirms);
            AddText(panel, "\r\n  ");

            // The archive buttons start hidden; on the first request Page_Load passes the
            // archive-view flag to GLOBAL.ToggleArchiveButton.
            Button_ToArchive = BuildButton("Button_ToArchive", "ToArchive", "ToolTip_ToArchive", Button_ToArchive_Click);
            Button_ToArchive.Visible = false;
            AddChild(panel, Button_ToArchive);
            AddText(panel, "\r\n  ");

            Button_FromArchive = BuildButton("Button_FromArchive", "FromArchive", "ToolTip_FromArchive", Button_FromArchive_Click);
            Button_FromArchive.Visible = false;
            AddChild(panel, Button_FromArchive);
            AddText(panel, "\r\n");

            return panel;
        }

        #endregion

        #region Ticket grid

        /// <summary>
        /// Builds GridView1 with explicit template columns, paging, sorting and a footer, bound
        /// through DataSourceID to the ObjectDataSource. DataKeyNames exposes each row's TICKET_ID
        /// as DataKeys[row].Values[0], which the base-class handlers cast to int for deleting,
        /// journaling and expanding. The row handlers find template children by ID (chkSelect,
        /// ITEMSTATUS_ID, DUE, ButtonExpand, Expanded), so those IDs must stay unchanged.
        /// </summary>
        private MyGridView.GridView BuildTicketGrid()
        {
            MyGridView.GridView grid = Prepare(new MyGridView.GridView(), "GridView1");
            GridView1 = grid;
            grid.AutoGenerateColumns = false;
            grid.DataKeyNames = new string[] { "TICKET_ID" };
            grid.ShowFooter = true;
            grid.DataSourceID = "ObjectDataSource1";
            grid.AllowPaging = true;
            grid.AllowSorting = true;

            // Column order here is the display order; a column is sortable only when its
            // SortExpression is non-empty.
            DataControlFieldCollection columns = grid.Columns;
            columns.Add(CreateDeleteField());
            columns.Add(CreateEditField());
            columns.Add(CreateColumnField("ITEMSTATUS_NAME", "Status"));
            // Date and duration columns take their text from GLOBAL formatters applied to the raw
            // field value and keep the raw field name as the sort key.
            columns.Add(CreateTextField("TICKET_DATE", "Date", item => GLOBAL.GetObjectDate(DataBinder.Eval(item, "TICKET_DATE"))));
            columns.Add(CreateColumnField("TICKET_NUMBER", "Number"));
            columns.Add(CreateColumnField("ITEMTYPE_NAME", "Type"));
            columns.Add(CreateColumnField("ITEMPRIORITY_NAME", "Priority"));
            columns.Add(CreateColumnField("ITEMCATEGORY_NAME", "Category"));
            columns.Add(CreateColumnField("ITEMCHANNEL_NAME", "Channel"));
            columns.Add(CreateLinkField("PageLink", "TICKET_SUBJECT", "TicketPage.aspx?ID=", "TICKET_ID", "Subject", true));
            columns.Add(CreateLinkField("UserPageLink", "USER_USERNAME", "UserPage.aspx?ID=", "USER_ID", "User", false));
            columns.Add(CreateLinkField("AdminPageLink", "ADMIN_USERNAME", "UserPage.aspx?ID=", "ADMIN_ID", "Assigned_To", false));
            columns.Add(CreateColumnField("TEAM_NAME", "Team"));

            // CreateCountLabelField sets neither sort expression nor header, so both are set here.
            TemplateField emailField = CreateCountLabelField("EMAILCOUNT");
            emailField.SortExpression = "EMAILCOUNT";
            emailField.HeaderText = Res("Emails");
            columns.Add(emailField);

            columns.Add(CreateLinkField("CustomerPageLink", "CUSTOMER_NAME", "CustomerPage.aspx?ID=", "CUSTOMER_ID", "Customer", true));
            columns.Add(CreateTextField("TICKET_DATEDUE", "DateDue", item => GLOBAL.GetObjectDate(DataBinder.Eval(item, "TICKET_DATEDUE"))));

            // The DUE label first shows the raw value; GridView1_RowDataBound then replaces its
            // text with hours, days or an overdue notice.
            TemplateField dueField = CreateEvalLabelField("DUE", false, "\r\n      ", "\r\n    ");
            dueField.SortExpression = "DUE";
            dueField.HeaderText = Res("DueHours");
            columns.Add(dueField);

            columns.Add(CreateTextField("TICKET_DATECLOSED", "DateClosed", item => GLOBAL.GetObjectDate(DataBinder.Eval(item, "TICKET_DATECLOSED"))));
            columns.Add(CreateTextField("RESOLUTIONTIME_TIME", "ResolutionTime", item => GLOBAL.GetHoursAndMinutes(DataBinder.Eval(item, "RESOLUTIONTIME_TIME"))));
            columns.Add(CreateTextField("TICKET_CREATETIME", "CreateTime", item => GLOBAL.GetHoursAndMinutes(DataBinder.Eval(item, "TICKET_CREATETIME"))));
            columns.Add(CreateColumnField("JOBCOUNT", "Jobs"));
            columns.Add(CreateRatingField());
            // No sort expression is set, so this column is not sortable; its text is derived from
            // two flag fields.
            columns.Add(CreateTextField(null, "Confirmation", item => GLOBAL.GetConfirmStatus2(DataBinder.Eval(item, "CONFIRM_FLAGS1"), DataBinder.Eval(item, "CONFIRM_FLAGS2"))));
            // Convert.ToInt32 turns a null field into 0 but throws on DBNull.
            columns.Add(CreateTextField("TICKET_ORGUNIT_ID", "OrgUnit", item => GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(DataBinder.Eval(item, "TICKET_ORGUNIT_ID")))));
            columns.Add(CreateSelectField());
            // The ITEMSTATUS_ID, COMMENTCOUNT and CHILD_ID columns carry labels without header
            // text; RowDataBound reads the status label to choose the row highlight.
            columns.Add(CreateEvalLabelField("ITEMSTATUS_ID", true, null, null));
            columns.Add(CreateCountLabelField("COMMENTCOUNT"));
            columns.Add(CreateEvalLabelField("CHILD_ID", true, null, null));
            columns.Add(CreateExpandField());
            columns.Add(CreateCommentsField());

            // RowCreated runs for every row, including rows rebuilt from view state, while
            // RowDataBound runs only when the grid binds data.
            grid.RowDataBound += GridView1_RowDataBound;
            grid.RowCreated += GridView1_RowCreated;
            grid.Sorting += GridView1_Sorting;
            grid.RowCommand += GridView1_RowCommand;
            return grid;
        }

        /// <summary>
        /// The image button's Delete command makes the grid call the data source's delete method
        /// for that row; the resource script in OnClientClick runs first in the browser.
        /// </summary>
        private TemplateField CreateDeleteField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                AddText(container, "\r\n      ");
                ImageButton deleteButton = Prepare(new ImageButton(), "ID_DELETE");
                deleteButton.ImageUrl = "images/delete.gif";
                deleteButton.CommandName = "Delete";
                deleteButton.ToolTip = Res("Delete");
                deleteButton.AlternateText = Res("Delete");
                deleteButton.OnClientClick = Res("JS_AreYouSureDelete");
                AddChild(container, deleteButton);
                AddText(container, "\r\n    ");
            }, null);
            field.ShowHeader = false;
            return field;
        }

        /// <summary>
        /// The button posts the form to TicketPage.aspx with the row's ticket ID, for example
        /// TicketPage.aspx?ID=42. The URL is set at bind time because the ID is known only then.
        /// </summary>
        private TemplateField CreateEditField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                ImageButton editButton = Prepare(new ImageButton(), "Button_Edit");
                editButton.ImageUrl = "images/edit.gif";
                editButton.ToolTip = Res("Update");
                editButton.AlternateText = Res("Update");
                editButton.DataBinding += (sender, e) =>
                {
                    ImageButton button = (ImageButton)sender;
                    button.PostBackUrl = AsText("TicketPage.aspx?ID=" + ItemValue(button, "TICKET_ID"));
                };
                AddChild(container, editButton);
            }, null);
            field.ShowHeader = false;
            return field;
        }

        /// <summary>
        /// Plain text column, HTML-encoded and sorted by the same field name; a value A&lt;B is
        /// written as A&amp;lt;B.
        /// </summary>
        private TemplateField CreateColumnField(string column, string headerKey)
        {
            return CreateTextField(column, headerKey, item => HttpUtility.HtmlEncode(AsText(DataBinder.Eval(item, column))));
        }

        /// <summary>
        /// Each row gets one literal whose single bound slot is filled during DataBinding with
        /// value(row data item), formatted with the current culture. A null sortExpression leaves
        /// the column unsortable; the header always comes from the resource key.
        /// </summary>
        private TemplateField CreateTextField(string sortExpression, string headerKey, Func<object, object> value)
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                // The literal has one static and one bound slot; only bound slot 0 is set below.
                DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
                literal.TemplateControl = this;
                literal.DataBinding += (sender, e) =>
                {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    IDataItemContainer row = (IDataItemContainer)bound.BindingContainer;
                    bound.SetDataBoundString(0, AsText(value(row.DataItem)));
                };
                AddChild(container, literal);
            }, null);
            if (sortExpression != null)
            {
                field.SortExpression = sortExpression;
            }
            field.HeaderText = Res(headerKey);
            return field;
        }

        /// <summary>
        /// Link column: an anchor whose HTML-encoded text is textField and whose href is pageUrl
        /// followed by idField, so CustomerPage.aspx?ID= with ID 7 gives CustomerPage.aspx?ID=7.
        /// Sorting uses the displayed text field, and noWrap keeps long values on one line.
        /// </summary>
        private TemplateField CreateLinkField(string linkId, string textField, string pageUrl, string idField, string headerKey, bool noWrap)
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                HtmlAnchor link = new HtmlAnchor();
                link.TemplateControl = this;
                link.ID = linkId;

                DataBoundLiteralControl text = new DataBoundLiteralControl(1, 1);
                text.DataBinding += (sender, e) =>
                {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    bound.SetDataBoundString(0, HttpUtility.HtmlEncode(AsText(ItemValue(bound, textField))));
                };
                AddChild(link, text);

                link.DataBinding += (sender, e) =>
                {
                    HtmlAnchor anchor = (HtmlAnchor)sender;
                    anchor.HRef = AsText(pageUrl + ItemValue(anchor, idField));
                };
                AddChild(container, link);
            }, null);
            if (noWrap)
            {
                field.ItemStyle.Wrap = false;
            }
            field.SortExpression = textField;
            field.HeaderText = Res(headerKey);
            return field;
        }

        /// <summary>
        /// The label's ID equals the data field it shows, so the row handlers can find it with
        /// FindControl using the field name; the caller sets header and sort expression.
        /// </summary>
        private TemplateField CreateCountLabelField(string labelId)
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                AddText(container, "\r\n      ");
                Label countLabel = Prepare(new Label(), labelId);
                countLabel.EnableTheming = false;
                countLabel.DataBinding += (sender, e) =>
                {
                    Label label = (Label)sender;
                    label.Text = AsText(ItemValue(label, labelId));
                };
                AddChild(container, countLabel);
                AddText(container, "\r\n\t  ");
            }, null);
            return field;
        }

        /// <summary>
        /// Label column bound through the page's Eval, with optional literal text before and after.
        /// The second delegate returns the label's current text keyed by the field name, the values
        /// a two-way binding extract hands to the grid; it returns an empty dictionary when the
        /// label is not found.
        /// </summary>
        private TemplateField CreateEvalLabelField(string labelId, bool themed, string before, string after)
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(
                container =>
                {
                    if (before != null)
                    {
                        AddText(container, before);
                    }
                    Label valueLabel = Prepare(new Label(), labelId);
                    if (!themed)
                    {
                        valueLabel.EnableTheming = false;
                    }
                    valueLabel.DataBinding += (sender, e) =>
                    {
                        // Reads the field only while the page has a current data item.
                        if (Page.GetDataItem() != null)
                        {
                            ((Label)sender).Text = AsText(Eval(labelId));
                        }
                    };
                    AddChild(container, valueLabel);
                    if (after != null)
                    {
                        AddText(container, after);
                    }
                },
                container =>
                {
                    Label valueLabel = (Label)container.FindControl(labelId);
                    OrderedDictionary values = new OrderedDictionary();
                    if (valueLabel != null)
                    {
                        values[labelId] = valueLabel.Text;
                    }
                    return values;
                });
            return field;
        }

        /// <summary>
        /// Read-only five-star column; a DBNull rating shows zero stars, and any other value is
        /// converted to int, so 3 fills three stars.
        /// </summary>
        private TemplateField CreateRatingField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                AddText(container, "\r\n    ");
                AjaxControlToolkit.Rating rating = Prepare(new AjaxControlToolkit.Rating(), "Rating");
                rating.ReadOnly = true;
                rating.EmptyStarCssClass = "emptyRatingStar";
                rating.FilledStarCssClass = "filledRatingStar";
                rating.WaitingStarCssClass = "savedRatingStar";
                rating.StarCssClass = "ratingStar";
                rating.MaxRating = 5;
                AddText(rating, "\r\n    ");
                rating.DataBinding += (sender, e) =>
                {
                    AjaxControlToolkit.Rating bound = (AjaxControlToolkit.Rating)sender;
                    object value = ItemValue(bound, "RATING");
                    bound.CurrentRating = value == DBNull.Value ? 0 : Convert.ToInt32(value);
                };
                AddChild(container, rating);
                AddText(container, " \r\n\t  ");
            }, null);
            field.SortExpression = "RATING";
            field.ItemStyle.Width = Unit.Pixel(100);
            field.HeaderText = Res("Rating");
            return field;
        }

        /// <summary>
        /// Each row's chkSelect is the box the base-class bulk handlers check before acting on that
        /// row; the header holds chkSelectAll and the footer a bold LabelTotal label.
        /// </summary>
        private TemplateField CreateSelectField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                CheckBox select = Prepare(new CheckBox(), "chkSelect");
                select.ToolTip = Res("Select");
                AddChild(container, select);
            }, null);
            field.HeaderTemplate = new CompiledTemplateBuilder(container =>
            {
                CheckBox selectAll = Prepare(new CheckBox(), "chkSelectAll");
                selectAll.Text = Res("Select");
                AddChild(container, selectAll);
            });
            field.FooterTemplate = new CompiledTemplateBuilder(container =>
            {
                Label total = Prepare(new Label(), null);
                total.Font.Bold = true;
                total.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
                total.EnableTheming = false;
                total.ID = "LabelTotal";
                AddChild(container, total);
            });
            field.HeaderText = Res("Select");
            return field;
        }

        /// <summary>
        /// Expand column, 16 pixels wide; the button starts hidden and only the base-class row
        /// handler makes it visible. Its Expand command goes to GridView1_RowCommand.
        /// </summary>
        private TemplateField CreateExpandField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                AddText(container, "\r\n\t\t  ");
                ImageButton expandButton = Prepare(new ImageButton(), null);
                expandButton.Visible = false;
                expandButton.ID = "ButtonExpand";
                expandButton.ImageUrl = "~/Images/Plus.gif";
                expandButton.CommandName = "Expand";
                expandButton.ToolTip = Res("Comments");
                expandButton.AlternateText = Res("TreeExpand");
                AddChild(container, expandButton);
                AddText(container, "\r\n\t  ");
            }, null);
            field.ItemStyle.Width = Unit.Pixel(16);
            return field;
        }

        /// <summary>
        /// Holds a hidden Expanded placeholder whose literal opens a new table row spanning the
        /// grid, containing a nested comment grid GridView2 with date, comment and user columns.
        /// The row handlers make the placeholder visible when a ticket is expanded; while it is
        /// hidden none of this markup renders.
        /// </summary>
        private TemplateField CreateCommentsField()
        {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
            {
                AddText(container, "\r\n      ");

                PlaceHolder expanded = new PlaceHolder();
                expanded.TemplateControl = this;
                expanded.ID = "Expanded";
                expanded.Visible = false;
                AddText(expanded, "\r\n      <tr>\r\n      <td colspan=\"100%\" bgcolor=\"#DDDDDD\" >\r\n        ");

                MyGridView.GridView comments = new MyGridView.GridView();
                // The nested grid does not go through Prepare, so it applies the page's skin
                // itself.
                comments.ApplyStyleSheetSkin(this);
                comments.ID = "GridView2";
                ((IAttributeAccessor)comments).SetAttribute("style", "position: relative;left: 12px;");
                comments.ShowHeader = true;
                comments.DataKeyNames = new string[] { "COMMENT_ID" };
                comments.AutoGenerateColumns = false;
                comments.AllowSorting = false;
                comments.Columns.Add(CreateColumnField("COMMENT_DATE", "Date"));
                comments.Columns.Add(CreateColumnField("COMMENT_TEXT", "Comment"));
                comments.Columns.Add(CreateColumnField("USER_USERNAME", "User"));
                AddChild(expanded, comments);

                AddChild(container, expanded);
                AddText(container, "\r\n\t\t");
            }, null);
            return field;
        }

        #endregion
    }
}
