/*
 * Shows the e-mails returned by GLOBAL.GetEmails as a flowing list with one rich-text editor per
 * e-mail. An ObjectDataSource is built first and added to the control tree, then a DataList that
 * finds it by the ID string. For each data item the template adds a resource label and an editor.
 * Each editor fills its own Value from the EMAIL_BODY column when it is data-bound.
 */
#pragma warning disable 1591
namespace ASP {
    using System;
    using System.Globalization;
    using System.Web.UI;
    using System.Web.UI.WebControls;

    /// <summary>
    /// Compiled form of Emails2.ascx (the e-mails of the ticket of ?ID=, each body in an editor): the
    /// control tree of the markup, built in code as the other classes in ASP/ are.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class emails2_ascx : global::Emails2 {

        public emails2_ascx() {
            this.AppRelativeVirtualPath = "~/Emails2.ascx";
        }

        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();

            // The source is stored in the ObjectDataSource2 member of the Emails2 base class, so
            // code there can reach it by that name.
            ObjectDataSource source = new ObjectDataSource();
            ObjectDataSource2 = source;
            source.ID = "ObjectDataSource2";
            source.SelectMethod = "GetEmails";
            source.TypeName = "GLOBAL";
            source.DeleteMethod = "DeleteEmail";
            // The parameter's name and its Int32 type are what the data source passes to
            // DeleteEmail, so they must match that method's argument.
            Parameter emailIdParameter = new Parameter();
            emailIdParameter.Name = "EMAIL_ID";
            emailIdParameter.Type = TypeCode.Int32;
            source.DeleteParameters.Add(emailIdParameter);
            this.Controls.Add(source);
            this.Controls.Add(new LiteralControl("\r\n\r\n  "));

            DataList list = new DataList();
            list.TemplateControl = this;
            list.ApplyStyleSheetSkin(this.Page);
            list.ID = "DataListEmails2";
            list.DataKeyField = "EMAIL_ID";
            // This string must equal source.ID above, or the list cannot find its data source.
            list.DataSourceID = "ObjectDataSource2";
            list.RepeatLayout = RepeatLayout.Flow;
            // The template runs once per data item, so every item gets its own LabelBody and Body
            // controls with those IDs inside that item.
            list.ItemTemplate = new CompiledTemplateBuilder(container => {
                container.Controls.Add(new LiteralControl("\r\n    <br />\r\n    "));
                Label label = new Label();
                label.TemplateControl = this;
                label.ApplyStyleSheetSkin(this.Page);
                label.ID = "LabelBody";
                label.Text = Convert.ToString(this.GetGlobalResourceObject("Resource", "Body"), CultureInfo.CurrentCulture);
                container.Controls.Add(label);
                container.Controls.Add(new LiteralControl("&nbsp;<br />\r\n    "));
                global::FredCK.FCKeditorV2.FCKeditor body = new global::FredCK.FCKeditorV2.FCKeditor();
                body.ID = "Body";
                body.Width = new Unit(600, UnitType.Pixel);
                body.BasePath = "~/FCKeditor/";
                body.ToolbarSet = "Basic";
                // The editor is filled here rather than at build time because the data row exists
                // only during binding. BindingContainer is the list item, and its DataItem is the
                // row for this e-mail.
                body.DataBinding += (sender, e) => {
                    global::FredCK.FCKeditorV2.FCKeditor bound = (global::FredCK.FCKeditorV2.FCKeditor)sender;
                    IDataItemContainer item = (IDataItemContainer)bound.BindingContainer;
                    bound.Value = GLOBAL.GetObjectDataText(DataBinder.Eval(item.DataItem, "EMAIL_BODY"));
                };
                container.Controls.Add(body);
                container.Controls.Add(new LiteralControl("\r\n    <br />\r\n    <hr noshade>\r\n  "));
            });
            this.Controls.Add(list);
            this.Controls.Add(new LiteralControl("\r\n"));
        }
    }
}
#pragma warning restore 1591
