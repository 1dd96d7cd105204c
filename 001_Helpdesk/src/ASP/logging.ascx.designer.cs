namespace ASP {
    using System;
    using System.Globalization;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    
    
    /// <summary>
    /// logging_ascx class.
    /// </summary>
    public class logging_ascx : Logging {

        public logging_ascx() {
            this.AppRelativeVirtualPath = "~/Logging.ascx";
        }

        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            BuildControlTree();
        }

        private void BuildControlTree() {
            ObjectDataSource1 = new ObjectDataSource();
            ObjectDataSource1.ID = "ObjectDataSource1";
            ObjectDataSource1.SelectMethod = "GetLogging";
            ObjectDataSource1.TypeName = "GLOBAL";
            ObjectDataSource1.SelectParameters.Add(new QueryStringParameter("nID", TypeCode.Int32, "ID"));
            Controls.Add(ObjectDataSource1);
            Controls.Add(new LiteralControl("\r\n  "));

            LabelInfo = new Label();
            LabelInfo.ApplyStyleSheetSkin(this.Page);
            LabelInfo.ID = "LabelInfo";
            LabelInfo.Text = "";
            LabelInfo.EnableTheming = false;
            Controls.Add(LabelInfo);
            Controls.Add(new LiteralControl("\r\n  "));

            GridView1 = new GridView();
            GridView1.ApplyStyleSheetSkin(this.Page);
            GridView1.ID = "GridView1";
            GridView1.PageSize = 20;
            GridView1.AutoGenerateColumns = false;
            GridView1.DataKeyNames = new string[] { "LOGGINGDATA_ID" };
            GridView1.ShowFooter = true;
            GridView1.DataSourceID = "ObjectDataSource1";
            GridView1.AllowPaging = true;
            GridView1.AllowSorting = true;
            GridView1.Columns.Add(CreateColumn("LOGGINGDATA_DATE", "Date", TextOf("LOGGINGDATA_DATE")));
            GridView1.Columns.Add(CreateColumn("LOGGINGTABLE_NAME", "Logging_Table", TextOf("LOGGINGTABLE_NAME")));
            GridView1.Columns.Add(CreateColumn("LOGGINGACTION_NAME", "Logging_Action", TextOf("LOGGINGACTION_NAME")));
            GridView1.Columns.Add(CreateColumn("LOGGINGUSER_NAME", "User", new BuildTemplateMethod(BuildUserItem)));
            GridView1.Columns.Add(CreateColumn("LOGGINGHOSTNAME_NAME", "Logging_Hostname", TextOf("LOGGINGHOSTNAME_NAME")));
            GridView1.Columns.Add(CreateColumn("LOGGINGAPPLICATION_NAME", "Logging_Application", TextOf("LOGGINGAPPLICATION_NAME")));
            GridView1.Columns.Add(CreateColumn("LOGGINGDATA_ROWS", "Logging_Rows", TextOf("LOGGINGDATA_ROWS")));
            GridView1.Columns.Add(CreateColumn("COLUMNSUPDATED", "Logging_Columns", new BuildTemplateMethod(BuildColumnsItem)));
            Controls.Add(GridView1);
            Controls.Add(new LiteralControl("\r\n"));
        }

        private TemplateField CreateColumn(string sortExpression, string headerKey, BuildTemplateMethod buildItem) {
            TemplateField field = new TemplateField();
            field.ItemTemplate = new CompiledBindableTemplateBuilder(buildItem, null);
            field.SortExpression = sortExpression;
            field.HeaderText = Convert.ToString(this.GetGlobalResourceObject("Resource", headerKey), CultureInfo.CurrentCulture);
            return field;
        }

        private static object GetDataItem(Control control) {
            return ((IDataItemContainer)control.BindingContainer).DataItem;
        }

        private static BuildTemplateMethod TextOf(string column) {
            return delegate(Control container) {
                container.Controls.Add(CreateBoundText(column));
            };
        }

        private static Literal CreateBoundText(string column) {
            Literal literal = new Literal();
            literal.Mode = LiteralMode.Encode;
            literal.DataBinding += delegate(object sender, EventArgs e) {
                literal.Text = Convert.ToString(DataBinder.Eval(GetDataItem(literal), column), CultureInfo.CurrentCulture);
            };
            return literal;
        }

        private void BuildUserItem(Control container) {
            HtmlAnchor link = new HtmlAnchor();
            link.ID = "UserPageLink";
            link.Controls.Add(CreateBoundText("LOGGINGUSER_NAME"));
            link.DataBinding += delegate(object sender, EventArgs e) {
                link.HRef = string.Concat("UserPage.aspx?ID=", DataBinder.Eval(GetDataItem(link), "LOGGINGUSER_NAME"));
            };
            container.Controls.Add(link);
        }

        private void BuildColumnsItem(Control container) {
            Literal literal = new Literal();
            literal.DataBinding += delegate(object sender, EventArgs e) {
                literal.Text = Convert.ToString(GLOBAL.ConvertTableColumnsToNames(nEntityTypeID, GLOBAL.GetObjectString(DataBinder.Eval(GetDataItem(literal), "COLUMNSUPDATED"))), CultureInfo.CurrentCulture);
            };
            container.Controls.Add(literal);
        }
    }
}
