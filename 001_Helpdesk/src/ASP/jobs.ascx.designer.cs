#pragma warning disable 1591

namespace ASP {
    using System;
    using System.Collections.Specialized;
    using System.Globalization;
    using System.Web;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;

    /// <summary>
    /// jobs_ascx class.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class jobs_ascx : Jobs {

        public jobs_ascx() {
            this.AppRelativeVirtualPath = "~/Jobs.ascx";
        }

        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.Controls.Add(BuildDataSource());
            this.Controls.Add(new LiteralControl("\r\n\r\n"));
            this.Controls.Add(BuildGrid());
            this.Controls.Add(new LiteralControl("\r\n"));
        }

        private string GetResourceText(string key) {
            return Convert.ToString(this.GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
        }

        private static object EvalItem(Control control, string field) {
            IDataItemContainer container = (IDataItemContainer)control.BindingContainer;
            return DataBinder.Eval(container.DataItem, field);
        }

        private ObjectDataSource BuildDataSource() {
            ObjectDataSource source = new ObjectDataSource();
            ObjectDataSource1 = source;
            source.ID = "ObjectDataSource1";
            source.SelectMethod = "GetJobs";
            source.TypeName = "GLOBAL";
            source.DeleteMethod = "DeleteJob";

            QueryStringParameter idParameter = new QueryStringParameter();
            idParameter.Name = "nID";
            idParameter.QueryStringField = "ID";
            idParameter.Type = TypeCode.Int32;
            source.SelectParameters.Add(idParameter);

            Parameter jobIdParameter = new Parameter();
            jobIdParameter.Name = "JOB_ID";
            jobIdParameter.Type = TypeCode.Int32;
            source.DeleteParameters.Add(jobIdParameter);

            return source;
        }

        private GridView BuildGrid() {
            GridView grid = new GridView();
            GridView1 = grid;
            grid.ApplyStyleSheetSkin(this.Page);
            grid.ID = "GridView1";
            grid.AutoGenerateColumns = false;
            grid.DataKeyNames = new string[] { "JOB_ID" };
            grid.ShowFooter = true;
            grid.DataSourceID = "ObjectDataSource1";
            grid.AllowPaging = true;
            grid.AllowSorting = true;

            grid.Columns.Add(BuildDeleteColumn());
            grid.Columns.Add(BuildEditColumn());
            grid.Columns.Add(BuildTextColumn("ITEMSTATUS_NAME", "Status"));
            grid.Columns.Add(BuildTextColumn("JOB_DATE", "Date"));
            grid.Columns.Add(BuildTextColumn("JOB_NUMBER", "Number"));
            grid.Columns.Add(BuildTextColumn("ITEMTYPE_NAME", "Type"));
            grid.Columns.Add(BuildTextColumn("ITEMPRIORITY_NAME", "Priority"));
            grid.Columns.Add(BuildTextColumn("ITEMCATEGORY_NAME", "Category"));
            grid.Columns.Add(BuildTextColumn("JOB_NAME", "Name"));
            grid.Columns.Add(BuildTextColumn("JOB_DATESTART", "DateStart"));
            grid.Columns.Add(BuildTextColumn("JOB_DATEEND", "DateEnd"));
            grid.Columns.Add(BuildTextColumn("JOB_DATEDUE", "DateDue"));
            grid.Columns.Add(BuildTextColumn("JOB_DATEFINISHED", "DateFinished"));
            grid.Columns.Add(BuildLinkColumn("UserPageLink", "USER_USERNAME", "USER_ID", "User"));
            grid.Columns.Add(BuildLinkColumn("AdminPageLink", "ADMIN_USERNAME", "ADMIN_ID", "Assigned_To"));
            grid.Columns.Add(BuildValueColumn("ITEMSTATUS_ID"));
            grid.Columns.Add(BuildValueColumn("OVERDUE"));

            grid.RowDataBound += new GridViewRowEventHandler(GridView1_RowDataBound);
            grid.RowCreated += new GridViewRowEventHandler(GridView1_RowCreated);
            return grid;
        }

        private TemplateField BuildDeleteColumn() {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                container.Controls.Add(new LiteralControl("\r\n      "));
                ImageButton button = new ImageButton();
                button.TemplateControl = this;
                button.ApplyStyleSheetSkin(this.Page);
                button.ID = "ID_DELETE";
                button.ImageUrl = "images/delete.gif";
                button.CommandName = "Delete";
                button.ToolTip = GetResourceText("Delete");
                button.AlternateText = GetResourceText("Delete");
                button.OnClientClick = GetResourceText("JS_AreYouSureDelete");
                container.Controls.Add(button);
                container.Controls.Add(new LiteralControl("\r\n    "));
            }, null);
            field.ShowHeader = false;
            return field;
        }

        private TemplateField BuildEditColumn() {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                ImageButton button = new ImageButton();
                button.TemplateControl = this;
                button.ApplyStyleSheetSkin(this.Page);
                button.ID = "Button_Edit";
                button.ImageUrl = "images/edit.gif";
                button.ToolTip = GetResourceText("Update");
                button.AlternateText = GetResourceText("Update");
                button.DataBinding += (sender, e) => {
                    ImageButton bound = (ImageButton)sender;
                    bound.PostBackUrl = "JobPage.aspx?ID=" + EvalItem(bound, "JOB_ID");
                };
                container.Controls.Add(button);
            }, null);
            field.ShowHeader = false;
            return field;
        }

        private TemplateField BuildTextColumn(string dataField, string headerKey) {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
                literal.TemplateControl = this;
                literal.DataBinding += (sender, e) => {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    bound.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(EvalItem(bound, dataField), CultureInfo.CurrentCulture)));
                };
                container.Controls.Add(literal);
            }, null);
            field.SortExpression = dataField;
            field.HeaderText = GetResourceText(headerKey);
            return field;
        }

        private TemplateField BuildLinkColumn(string anchorId, string textField, string idField, string headerKey) {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
                HtmlAnchor anchor = new HtmlAnchor();
                anchor.TemplateControl = this;
                anchor.ID = anchorId;

                DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
                literal.DataBinding += (sender, e) => {
                    DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                    bound.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(EvalItem(bound, textField), CultureInfo.CurrentCulture)));
                };
                anchor.Controls.Add(literal);

                anchor.DataBinding += (sender, e) => {
                    HtmlAnchor bound = (HtmlAnchor)sender;
                    bound.HRef = "UserPage.aspx?ID=" + EvalItem(bound, idField);
                };
                container.Controls.Add(anchor);
            }, null);
            field.SortExpression = textField;
            field.HeaderText = GetResourceText(headerKey);
            return field;
        }

        private TemplateField BuildValueColumn(string labelId) {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(
                container => {
                    Label label = new Label();
                    label.TemplateControl = this;
                    label.ApplyStyleSheetSkin(this.Page);
                    label.ID = labelId;
                    label.DataBinding += (sender, e) => {
                        if (this.Page.GetDataItem() != null) {
                            ((Label)sender).Text = Convert.ToString(this.Eval(labelId), CultureInfo.CurrentCulture);
                        }
                    };
                    container.Controls.Add(label);
                },
                container => {
                    Label label = (Label)container.FindControl(labelId);
                    OrderedDictionary values = new OrderedDictionary();
                    if (label != null) {
                        values[labelId] = label.Text;
                    }
                    return values;
                });
            return field;
        }
    }
}

#pragma warning restore 1591
