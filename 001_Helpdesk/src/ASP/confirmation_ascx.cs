/*
 * Shows, in a paged and sortable grid, the confirmations returned by GLOBAL.GetConfirmation for
 * the integer in the ID query-string value, along with a hidden protocol button and a hidden
 * label. FrameworkInitialize adds the data source, the grid, the button and the label to the
 * control in that order, and the grid finds its rows through the data source's ID. Each grid
 * column is a TemplateField whose item template makes one control per row and fills it from that
 * row's data item while the grid data-binds.
 */
#pragma warning disable 1591
namespace ASP {
    using System;
    using System.Globalization;
    using System.Web;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;

    /// <summary>
    /// Compiled form of Confirmation.ascx (the confirmations of the entity of ?ID=): the control tree
    /// of the markup, built in code as the other classes in ASP/ are.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class confirmation_ascx : global::Confirmation {

        public confirmation_ascx() {
            this.AppRelativeVirtualPath = "~/Confirmation.ascx";
        }

        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // The grid looks up ObjectDataSource1 by ID within the same naming container, so both
            // must be added to this control.
            this.Controls.Add(BuildDataSource());
            this.Controls.Add(new LiteralControl("\r\n  "));
            this.Controls.Add(BuildGrid());
            this.Controls.Add(new LiteralControl("\r\n  "));

            // Starts hidden, so it renders and raises Button_Protocol_Click only once Visible is
            // set to true.
            Button button = new Button();
            Button_Protocol = button;
            button.TemplateControl = this;
            button.ApplyStyleSheetSkin(this.Page);
            button.ID = "Button_Protocol";
            button.Visible = false;
            button.Text = GetResourceText("Protocol");
            button.Click += new EventHandler(this.Button_Protocol_Click);
            this.Controls.Add(button);
            this.Controls.Add(new LiteralControl("\r\n  "));

            Label label = new Label();
            LabelSavedFile = label;
            label.TemplateControl = this;
            // SkinID is set before ApplyStyleSheetSkin so that call applies the LongLabel skin
            // rather than the default label skin.
            label.SkinID = "LongLabel";
            label.ApplyStyleSheetSkin(this.Page);
            label.ID = "LabelSavedFile";
            label.Visible = false;
            this.Controls.Add(label);
        }

        /// <summary>
        /// Reads a key from the global Resource file; a missing key gives null, which
        /// Convert.ToString turns into an empty header or caption.
        /// </summary>
        private string GetResourceText(string key) {
            return Convert.ToString(this.GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Inside a grid row template the binding container is the GridViewRow, whose DataItem is
        /// that row's record; the cast throws if the control sits anywhere else.
        /// </summary>
        private static object EvalItem(Control control, string field) {
            IDataItemContainer container = (IDataItemContainer)control.BindingContainer;
            return DataBinder.Eval(container.DataItem, field);
        }

        private ObjectDataSource BuildDataSource() {
            ObjectDataSource source = new ObjectDataSource();
            ObjectDataSource1 = source;
            source.ID = "ObjectDataSource1";
            source.SelectMethod = "GetConfirmation";
            source.TypeName = "GLOBAL";
            // ObjectDataSource matches parameters to the select method's parameters by name, so
            // ?ID=42 calls GetConfirmation with nID = 42.
            QueryStringParameter idParameter = new QueryStringParameter();
            idParameter.Name = "nID";
            idParameter.QueryStringField = "ID";
            idParameter.Type = TypeCode.Int32;
            source.SelectParameters.Add(idParameter);
            return source;
        }

        private GridView BuildGrid() {
            GridView grid = new GridView();
            GridView1 = grid;
            grid.ApplyStyleSheetSkin(this.Page);
            grid.ID = "GridView1";
            grid.AutoGenerateColumns = false;
            // Keeps each row's CONFIRM_ID in the grid's DataKeys.
            grid.DataKeyNames = new string[] { "CONFIRM_ID" };
            grid.ShowFooter = true;
            grid.DataSourceID = "ObjectDataSource1";
            grid.AllowPaging = true;
            grid.AllowSorting = true;
            grid.Columns.Add(BuildTextColumn("Level", "CONFIRMDEF_LEVEL", item => Convert.ToString(DataBinder.Eval(item, "CONFIRMDEF_LEVEL"), CultureInfo.CurrentCulture)));
            grid.Columns.Add(BuildTextColumn("Date", "CONFIRM_DATE", item => Convert.ToString(DataBinder.Eval(item, "CONFIRM_DATE"), CultureInfo.CurrentCulture)));
            // Users has no sort expression, so its header is not a sort link; the four row values
            // are passed through GLOBAL.GetObjectInt to GLOBAL.GetConfirmUsers.
            grid.Columns.Add(BuildTextColumn("Users", null, item => GLOBAL.GetConfirmUsers(GLOBAL.GetObjectInt(DataBinder.Eval(item, "CONFIRM_ENTITY_ID")), GLOBAL.GetObjectInt(DataBinder.Eval(item, "CONFIRMDEF_ENTITYTYPE_FLAG")), GLOBAL.GetObjectInt(DataBinder.Eval(item, "CONFIRM_FLAGS")), GLOBAL.GetObjectInt(DataBinder.Eval(item, "CONFIRMDEF_LEVEL")))));
            grid.Columns.Add(BuildUserColumn());
            // The literal writes its string into the page unescaped, so the free-text note is
            // HTML-encoded first.
            grid.Columns.Add(BuildTextColumn("Note", "CONFIRM_NOTE", item => HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(item, "CONFIRM_NOTE")))));
            grid.Columns.Add(BuildTextColumn("Status", "CONFIRM_FLAGS", item => GLOBAL.GetConfirmStatus(DataBinder.Eval(item, "CONFIRM_FLAGS"))));
            return grid;
        }

        private TemplateField BuildTextColumn(string headerKey, string sortExpression, Func<object, string> text) {
            TemplateField field = new TemplateField();
            // The delegate runs once per row as the template is instantiated; the null second
            // argument means no values are extracted back for two-way binding.
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                // One static and one data-bound string slot; only the bound slot, index 0, is
                // filled.
                DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
                literal.TemplateControl = this;
                literal.DataBinding += (sender, e) => {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    bound.SetDataBoundString(0, text(((IDataItemContainer)bound.BindingContainer).DataItem));
                };
                container.Controls.Add(literal);
            }, null);
            // A null expression leaves the column unsortable.
            if (sortExpression != null)
                field.SortExpression = sortExpression;
            field.HeaderText = GetResourceText(headerKey);
            return field;
        }

        private TemplateField BuildUserColumn() {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                // The repeated ID UserPageLink is allowed because each GridViewRow is its own
                // naming container.
                HtmlAnchor anchor = new HtmlAnchor();
                anchor.TemplateControl = this;
                anchor.ID = "UserPageLink";
                DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
                literal.DataBinding += (sender, e) => {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    bound.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(EvalItem(bound, "USER_USERNAME"))));
                };
                anchor.Controls.Add(literal);
                anchor.DataBinding += (sender, e) => {
                    HtmlAnchor bound = (HtmlAnchor)sender;
                    // A CONFIRM_USER_ID of 7 gives the link UserPage.aspx?ID=7; the username text
                    // inside the link is HTML-encoded.
                    bound.HRef = "UserPage.aspx?ID=" + EvalItem(bound, "CONFIRM_USER_ID");
                };
                container.Controls.Add(anchor);
            }, null);
            field.SortExpression = "USER_USERNAME";
            field.HeaderText = GetResourceText("User");
            return field;
        }
    }
}
#pragma warning restore 1591
