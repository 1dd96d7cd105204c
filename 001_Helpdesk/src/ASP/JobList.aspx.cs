/*
 * Builds the job list page's control tree in code instead of from markup. The constructor sets the
 * page's path, and FrameworkInitialize calls BuildControlTree, which picks the master page and
 * theme and registers BuildContent to fill the ContentPlaceHolder1 region. BuildContent adds, in
 * render order, header, column and filter user controls, an error label, an ObjectDataSource, an
 * update panel holding the main job grid, action buttons and a collapsible panel for bulk changes.
 * Most Build methods also store their control in an inherited JobList field, so that class's event
 * handlers wired here can reach it. Grid cells are template fields filled by DataBinding delegates
 * that read each row's data item.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace ASP
{
  /// <summary>
  /// Adds no state of its own: every field assigned and every handler subscribed below is inherited
  /// from JobList.
  /// </summary>
  public class joblist_aspx : JobList
  {
    public joblist_aspx()
    {
      // Relative URLs used below, such as "~/images/..." and "images/delete.gif", resolve against
      // this app-relative path.
      AppRelativeVirtualPath = "~/JobList.aspx";
      Server.ScriptTimeout = 30000000;
    }

    protected override void FrameworkInitialize()
    {
      // The base class runs first, then the tree is built, so every control exists before the Init
      // and Load stages run.
      base.FrameworkInitialize();
      BuildControlTree();
    }

    /// <summary>
    /// MasterPageFile and Theme may only be set up to PreInit; FrameworkInitialize runs before
    /// that, so setting them here is allowed.
    /// </summary>
    private void BuildControlTree()
    {
      MasterPageFile = "~/Navigation.master";
      EnableEventValidation = false;
      Theme = "Basic";
      ViewStateEncryptionMode = ViewStateEncryptionMode.Never;
      // Runs before any control is built, so the culture it sets is already current for every Res
      // lookup made during construction.
      InitializeCulture();
      // Only registers the builder: BuildContent runs later, when the master page creates the
      // content for ContentPlaceHolder1.
      AddContentTemplate("ContentPlaceHolder1", new CompiledTemplateBuilder(BuildContent));
      AddLiteral(this, "\r\n");
    }

    /// <summary>
    /// The order of the AddChild calls is the order the controls render in, and the literals supply
    /// the markup between them.
    /// </summary>
    private void BuildContent(Control container)
    {
      AddLiteral(container, "\r\n");
      AddChild(container, BuildListHeader1());
      AddLiteral(container, "\r\n<br />\r\n");
      AddChild(container, BuildListColumns1());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildListFilter());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildLabel1());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildObjectDataSource1());
      AddLiteral(container, "\r\n\r\n");
      AddChild(container, BuildOuterUpdatePanel());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildUpdateProgress1());
      AddLiteral(container, " \r\n\r\n<br />\r\n");
      AddChild(container, BuildButtonInsert());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildButtonInsertChild());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildButtonDelete());
      AddLiteral(container, "\r\n");
      AddChild(container, BuildButtonExport());
      AddLiteral(container, "<br />\r\n<br />\r\n<br />\r\n");
      AddChild(container, BuildPanelUpdate0());
      AddLiteral(container, "\r\n<div style=\"margin: 2pt 0pt;\">\r\n");
      AddChild(container, BuildPanelUpdate());
      AddLiteral(container, "\r\n</div>\r\n");
      AddChild(container, BuildCollapsiblePanelExtender1());
      AddLiteral(container, "\r\n");
    }

    /// <summary>
    /// Adding through IParserAccessor attaches a child the way the page parser would, normally by
    /// appending it to Controls.
    /// </summary>
    private static void AddLiteral(Control container, string text)
    {
      ((IParserAccessor)container).AddParsedSubObject(new LiteralControl(text));
    }

    private static void AddChild(Control container, object child)
    {
      ((IParserAccessor)container).AddParsedSubObject(child);
    }

    /// <summary>
    /// Reads key from the global "Resource" resource set for the current UI culture.
    /// Convert.ToString turns a missing (null) entry into an empty string, so a missing key yields
    /// blank text and no exception.
    /// </summary>
    private string Res(string key)
    {
      return Convert.ToString(GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
    }

    /// <summary>
    /// Inside a grid template the BindingContainer is the GridViewRow, whose DataItem is the record
    /// bound to that row. The cast throws if the control is not inside such a container.
    /// </summary>
    private static object DataItemOf(Control control)
    {
      return ((IDataItemContainer)control.BindingContainer).DataItem;
    }

    /// <summary>
    /// InitializeAsUserControl attaches the user control to this page so that it builds its own
    /// contents; ListColumns1 and ListFilter follow the same pattern.
    /// </summary>
    private listheader_ascx BuildListHeader1()
    {
      listheader_ascx control = new listheader_ascx();
      ListHeader1 = control;
      control.InitializeAsUserControl(Page);
      control.ID = "ListHeader1";
      return control;
    }

    private listcolumns_ascx BuildListColumns1()
    {
      listcolumns_ascx control = new listcolumns_ascx();
      ListColumns1 = control;
      control.InitializeAsUserControl(Page);
      control.ID = "ListColumns1";
      return control;
    }

    private listfilter_ascx BuildListFilter()
    {
      listfilter_ascx control = new listfilter_ascx();
      ListFilter = control;
      control.InitializeAsUserControl(Page);
      control.ID = "ListFilter";
      return control;
    }

    private Label BuildLabel1()
    {
      Label label = new Label();
      Label1 = label;
      label.TemplateControl = this;
      label.ApplyStyleSheetSkin(this);
      // The skin is applied first and theming is then switched off, so the page theme cannot later
      // override the red colour set next.
      label.EnableTheming = false;
      label.ID = "Label1";
      label.ForeColor = System.Drawing.Color.Red;
      // Hidden at start; it is shown only when something sets Visible to true.
      label.Visible = false;
      return label;
    }

    /// <summary>
    /// Select calls GetJobs and Delete calls DeleteJob on the type named GLOBAL. The one delete
    /// parameter, JOB_ID, is converted to Int32 and gets its value from the grid's DataKeyNames
    /// entry for the row being deleted.
    /// </summary>
    private ObjectDataSource BuildObjectDataSource1()
    {
      ObjectDataSource source = new ObjectDataSource();
      ObjectDataSource1 = source;
      source.TemplateControl = this;
      source.ID = "ObjectDataSource1";
      source.SelectMethod = "GetJobs";
      source.TypeName = "GLOBAL";
      source.DeleteMethod = "DeleteJob";
      Parameter jobId = new Parameter();
      jobId.Name = "JOB_ID";
      jobId.Type = TypeCode.Int32;
      source.DeleteParameters.Add(jobId);
      return source;
    }

    private UpdatePanel BuildOuterUpdatePanel()
    {
      UpdatePanel panel = new UpdatePanel();
      OuterUpdatePanel = panel;
      panel.TemplateControl = this;
      panel.ContentTemplate = new CompiledTemplateBuilder(BuildOuterUpdatePanelContent);
      panel.ID = "OuterUpdatePanel";
      // Conditional mode refreshes the grid only for postbacks from inside the panel or when
      // Update is called, not on every async postback.
      panel.UpdateMode = UpdatePanelUpdateMode.Conditional;
      return panel;
    }

    private void BuildOuterUpdatePanelContent(Control container)
    {
      AddLiteral(container, "\r\n  ");
      AddChild(container, BuildGridView1());
      AddLiteral(container, "\r\n");
    }

    private MyGridView.GridView BuildGridView1()
    {
      MyGridView.GridView grid = new MyGridView.GridView();
      GridView1 = grid;
      grid.TemplateControl = this;
      grid.ApplyStyleSheetSkin(this);
      grid.ID = "GridView1";
      grid.AutoGenerateColumns = false;
      // Keeps each row's JOB_ID in DataKeys. It is also the key passed to DeleteJob when a row's
      // Delete command runs.
      grid.DataKeyNames = new string[] { "JOB_ID" };
      grid.ShowFooter = true;
      // Bound by ID, so the grid selects, pages, sorts and deletes through ObjectDataSource1
      // without explicit DataBind calls.
      grid.DataSourceID = "ObjectDataSource1";
      grid.AllowPaging = true;
      grid.AllowSorting = true;
      // The order of the columns added here is the order of the cells in every row.
      AddJobColumns(grid.Columns);
      grid.RowCommand += GridView1_RowCommand;
      grid.RowDataBound += GridView1_RowDataBound;
      grid.RowCreated += GridView1_RowCreated;
      return grid;
    }

    private void AddJobColumns(DataControlFieldCollection columns)
    {
      // Formatters take the raw field value and return what is displayed; CreateBoundLiteral
      // applies them before HTML encoding.
      Func<object, object> date = value => GLOBAL.GetObjectDate(value);
      Func<object, object> orgUnit = value => GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(value));

      columns.Add(CreateExpandField());
      columns.Add(CreateDeleteField("\r\n        ", "\r\n      "));
      columns.Add(CreateEditField());
      columns.Add(CreateDataField("ITEMSTATUS_NAME", Res("Status"), null));
      columns.Add(CreateDataField("JOB_DATE", Res("Date"), date));
      columns.Add(CreateDataField("JOB_NUMBER", Res("Number"), null));
      columns.Add(CreateDataField("ITEMTYPE_NAME", Res("Type"), null));
      columns.Add(CreateDataField("ITEMPRIORITY_NAME", Res("Priority"), null));
      columns.Add(CreateDataField("ITEMCATEGORY_NAME", Res("Category"), null));
      columns.Add(CreateDataField("JOB_NAME", Res("Name"), null));
      columns.Add(CreateDataField("JOB_SUBJECT", Res("Subject"), null));
      columns.Add(CreateDataField("JOB_DATESTART", Res("DateStart"), date));
      columns.Add(CreateDataField("JOB_DATEEND", Res("DateEnd"), date));
      columns.Add(CreateDataField("JOB_DATEDUE", Res("DateDue"), date));
      columns.Add(CreateDataField("JOB_DATEFINISHED", Res("DateFinished"), date));
      columns.Add(CreateUserLinkField("UserPageLink", "USER_USERNAME", "USER_ID", Res("User")));
      columns.Add(CreateUserLinkField("AdminPageLink", "ADMIN_USERNAME", "ADMIN_ID", Res("Assigned_To")));
      columns.Add(CreateDataField("TEAM_NAME", Res("Team"), null));
      // The header is a literal "%" rather than a resource lookup.
      columns.Add(CreateDataField("COMPLETIONPERCENTAGE", "%", null));
      columns.Add(CreateDataField("JOB_ORGUNIT_ID", Res("OrgUnit"), orgUnit));
      columns.Add(CreateSelectField());
      // These value fields render labels whose ID equals the field name, so a row's CHILD_ID,
      // ITEMSTATUS_ID or OVERDUE can be found with FindControl(field).
      columns.Add(CreateValueField("CHILD_ID"));
      columns.Add(CreateValueField("ITEMSTATUS_ID"));
      columns.Add(CreateValueField("OVERDUE"));
      columns.Add(CreateExpandedField());
    }

    /// <summary>
    /// Column set for the nested child grid. It differs from the main grid: no expand or expanded
    /// columns, unformatted dates, no completion percentage and no CHILD_ID, and its link and
    /// checkbox IDs end in 2.
    /// </summary>
    private void AddChildJobColumns(DataControlFieldCollection columns)
    {
      Func<object, object> orgUnit = value => GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(value));

      columns.Add(CreateDeleteField("\r\n                ", "\r\n              "));
      columns.Add(CreateEditField());
      columns.Add(CreateDataField("ITEMSTATUS_NAME", Res("Status"), null));
      // With no formatter, dates show as Convert.ToString of the raw value under the current
      // culture.
      columns.Add(CreateDataField("JOB_DATE", Res("Date"), null));
      columns.Add(CreateDataField("JOB_NUMBER", Res("Number"), null));
      columns.Add(CreateDataField("ITEMTYPE_NAME", Res("Type"), null));
      columns.Add(CreateDataField("ITEMPRIORITY_NAME", Res("Priority"), null));
      columns.Add(CreateDataField("ITEMCATEGORY_NAME", Res("Category"), null));
      columns.Add(CreateDataField("JOB_NAME", Res("Name"), null));
      columns.Add(CreateDataField("JOB_SUBJECT", Res("Subject"), null));
      columns.Add(CreateDataField("JOB_DATESTART", Res("DateStart"), null));
      columns.Add(CreateDataField("JOB_DATEEND", Res("DateEnd"), null));
      columns.Add(CreateDataField("JOB_DATEDUE", Res("DateDue"), null));
      columns.Add(CreateDataField("JOB_DATEFINISHED", Res("DateFinished"), null));
      columns.Add(CreateUserLinkField("UserPageLink2", "USER_USERNAME", "USER_ID", Res("User")));
      columns.Add(CreateUserLinkField("AdminPageLink2", "ADMIN_USERNAME", "ADMIN_ID", Res("Assigned_To")));
      columns.Add(CreateDataField("TEAM_NAME", Res("Team"), null));
      columns.Add(CreateDataField("JOB_ORGUNIT_ID", Res("OrgUnit"), orgUnit));
      columns.Add(CreateChildSelectField());
      columns.Add(CreateValueField("ITEMSTATUS_ID"));
      columns.Add(CreateValueField("OVERDUE"));
    }

    private TemplateField CreateExpandField()
    {
      TemplateField column = new TemplateField();
      // A null extractor makes the template one-way: the column contributes no values when the
      // row's values are extracted.
      column.ItemTemplate = new CompiledBindableTemplateBuilder(BuildExpandContent, null);
      column.ItemStyle.Width = Unit.Pixel(16);
      return column;
    }

    private void BuildExpandContent(Control container)
    {
      AddLiteral(container, "\r\n\t\t\t  ");
      ImageButton button = new ImageButton();
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      // Starts hidden; its CommandName "Expand" raises the grid's RowCommand, which goes to
      // GridView1_RowCommand.
      button.Visible = false;
      button.ID = "ButtonExpand";
      button.ImageUrl = "~/Images/Plus.gif";
      button.CommandName = "Expand";
      button.AlternateText = Res("TreeExpand");
      AddChild(container, button);
      AddLiteral(container, "\r\n\t\t  ");
    }

    /// <summary>
    /// Both callers differ only in the whitespace literals placed around the button.
    /// </summary>
    private TemplateField CreateDeleteField(string leadingText, string trailingText)
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
      {
        AddLiteral(container, leadingText);
        AddChild(container, CreateDeleteButton());
        AddLiteral(container, trailingText);
      }, null);
      column.ShowHeader = false;
      return column;
    }

    private ImageButton CreateDeleteButton()
    {
      ImageButton button = new ImageButton();
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      // The same ID repeats in every row without clashing, because each GridViewRow is its own
      // naming container.
      button.ID = "ID_DELETE";
      button.ImageUrl = "images/delete.gif";
      // "Delete" is a built-in GridView command. In GridView1 it deletes through ObjectDataSource1
      // using the row's JOB_ID; in the child grid it raises RowDeleting.
      button.CommandName = "Delete";
      button.ToolTip = Res("Delete");
      button.AlternateText = Res("Delete");
      // The resource text is emitted as client script that runs on click. A script that returns
      // false stops the postback.
      button.OnClientClick = Res("JS_AreYouSureDelete");
      return button;
    }

    private TemplateField CreateEditField()
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container => AddChild(container, CreateEditButton()), null);
      column.ShowHeader = false;
      return column;
    }

    private ImageButton CreateEditButton()
    {
      ImageButton button = new ImageButton();
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      button.ID = "Button_Edit";
      button.ImageUrl = "images/edit.gif";
      button.ToolTip = Res("Update");
      button.AlternateText = Res("Update");
      // The target is set at bind time from the row's JOB_ID. For JOB_ID 42 the button posts
      // across to "JobPage.aspx?ID=42".
      button.DataBinding += delegate
      {
        button.PostBackUrl = "JobPage.aspx?ID=" + DataBinder.Eval(DataItemOf(button), "JOB_ID");
      };
      return button;
    }

    /// <summary>
    /// SortExpression equals the field name, so clicking a header sorts by that field; the child
    /// grid has sorting off, so its headers are plain text.
    /// </summary>
    private TemplateField CreateDataField(string field, string header, Func<object, object> format)
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container => AddChild(container, CreateBoundLiteral(field, format)), null);
      column.SortExpression = field;
      column.HeaderText = header;
      return column;
    }

    private DataBoundLiteralControl CreateBoundLiteral(string field, Func<object, object> format)
    {
      // The control has one static literal slot and one data-bound slot; only data slot 0 is
      // filled below.
      DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
      literal.TemplateControl = this;
      literal.DataBinding += delegate
      {
        // Reads field from the current row. For JOB_ORGUNIT_ID 5, the orgUnit formatter passes
        // Convert.ToInt32(5) to GLOBAL.GetOrgUnitNameByID, and that result is converted to text.
        object value = DataBinder.Eval(DataItemOf(literal), field);
        if (format != null)
          value = format(value);
        // HtmlEncode makes a stored value such as "<b>" show as literal text instead of becoming
        // markup.
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(value, CultureInfo.CurrentCulture)));
      };
      return literal;
    }

    private TemplateField CreateUserLinkField(string linkId, string nameField, string idField, string header)
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container => AddChild(container, CreateUserLink(linkId, nameField, idField)), null);
      // Sorting uses the name field, not the ID field used in the link.
      column.SortExpression = nameField;
      column.HeaderText = header;
      return column;
    }

    private HtmlAnchor CreateUserLink(string linkId, string nameField, string idField)
    {
      HtmlAnchor link = new HtmlAnchor();
      link.TemplateControl = this;
      link.ID = linkId;
      // The link text is the bound name literal. Only the HRef is set separately, during data
      // binding.
      AddChild(link, CreateBoundLiteral(nameField, null));
      link.DataBinding += delegate
      {
        // Built from the row's ID field. A USER_ID of 7 gives "UserPage.aspx?ID=7".
        link.HRef = "UserPage.aspx?ID=" + DataBinder.Eval(DataItemOf(link), idField);
      };
      return link;
    }

    /// <summary>
    /// Each row gets a chkSelect checkbox, the header a chkSelectAll box, and the footer an empty
    /// bold LabelTotal. ShowFooter on GridView1 makes that footer render.
    /// </summary>
    private TemplateField CreateSelectField()
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
      {
        CheckBox select = new CheckBox();
        select.TemplateControl = this;
        select.ApplyStyleSheetSkin(this);
        select.ID = "chkSelect";
        select.ToolTip = Res("Select");
        AddChild(container, select);
      }, null);
      column.HeaderTemplate = new CompiledTemplateBuilder(container =>
      {
        CheckBox selectAll = new CheckBox();
        selectAll.TemplateControl = this;
        selectAll.ApplyStyleSheetSkin(this);
        selectAll.ID = "chkSelectAll";
        selectAll.Text = Res("Select");
        AddChild(container, selectAll);
      });
      column.FooterTemplate = new CompiledTemplateBuilder(container =>
      {
        Label total = new Label();
        total.TemplateControl = this;
        total.ApplyStyleSheetSkin(this);
        total.Font.Bold = true;
        total.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
        total.EnableTheming = false;
        total.ID = "LabelTotal";
        AddChild(container, total);
      });
      column.HeaderText = Res("Select");
      return column;
    }

    /// <summary>
    /// No header template here, so the header shows HeaderText, and the row checkbox has no
    /// tooltip.
    /// </summary>
    private TemplateField CreateChildSelectField()
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(container =>
      {
        CheckBox select = new CheckBox();
        select.TemplateControl = this;
        select.ApplyStyleSheetSkin(this);
        select.ID = "chkSelect2";
        AddChild(container, select);
      }, null);
      column.HeaderText = Res("Select");
      return column;
    }

    /// <summary>
    /// Two-way template: the builder creates the label, and the extractor returns its text keyed by
    /// field when the grid extracts row values.
    /// </summary>
    private TemplateField CreateValueField(string field)
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(
        container => AddChild(container, CreateValueLabel(field)),
        container => ExtractLabelValue(container, field));
      return column;
    }

    private Label CreateValueLabel(string field)
    {
      Label label = new Label();
      label.TemplateControl = this;
      label.ApplyStyleSheetSkin(this);
      label.ID = field;
      label.DataBinding += delegate
      {
        // Skips the binding when the current data item is null, so the label keeps its previous
        // text instead of Eval being called on nothing.
        if (Page.GetDataItem() != null)
          label.Text = Convert.ToString(Eval(field), CultureInfo.CurrentCulture);
      };
      return label;
    }

    /// <summary>
    /// Returns an empty dictionary when no label with that ID is in the row, so extraction never
    /// fails for a missing control.
    /// </summary>
    private static IOrderedDictionary ExtractLabelValue(Control container, string field)
    {
      Label label = container.FindControl(field) as Label;
      OrderedDictionary values = new OrderedDictionary();
      if (label != null)
        values[field] = label.Text;
      return values;
    }

    private TemplateField CreateExpandedField()
    {
      TemplateField column = new TemplateField();
      column.ItemTemplate = new CompiledBindableTemplateBuilder(BuildExpandedContent, null);
      return column;
    }

    private void BuildExpandedContent(Control container)
    {
      AddLiteral(container, "\r\n        ");
      PlaceHolder expanded = new PlaceHolder();
      expanded.TemplateControl = this;
      expanded.ID = "Expanded";
      // Hidden at start, so no child grid renders until some code makes this placeholder visible
      // for a row.
      expanded.Visible = false;
      // Opens a new table row with a full-width grey cell inside the last cell of the parent row.
      // This lets the child grid appear as a band under that row.
      AddLiteral(expanded, "\r\n        <tr>\r\n        <td colspan=\"100%\" bgcolor=\"#DDDDDD\">\r\n          ");
      AddChild(expanded, CreateChildGrid());
      AddChild(container, expanded);
      AddLiteral(container, "\r\n\t\t\t");
    }

    /// <summary>
    /// Has no DataSourceID, so it shows rows only after code assigns its data and binds it. Paging
    /// is off and sorting is disabled.
    /// </summary>
    private MyGridView.GridView CreateChildGrid()
    {
      MyGridView.GridView grid = new MyGridView.GridView();
      grid.ApplyStyleSheetSkin(this);
      ((IAttributeAccessor)grid).SetAttribute("style", "position: relative;left: 12px;");
      grid.ID = "GridView2";
      grid.ShowHeader = true;
      grid.DataKeyNames = new string[] { "JOB_ID" };
      grid.AutoGenerateColumns = false;
      grid.AllowSorting = false;
      AddChildJobColumns(grid.Columns);
      grid.RowDataBound += GridView2_RowDataBound;
      grid.RowDeleting += GridView2_RowDeleting;
      grid.RowCreated += GridView2_RowCreated;
      return grid;
    }

    private UpdateProgress BuildUpdateProgress1()
    {
      UpdateProgress progress = new UpdateProgress();
      UpdateProgress1 = progress;
      progress.TemplateControl = this;
      progress.ProgressTemplate = new CompiledTemplateBuilder(container =>
      {
        Image image = new Image();
        image.TemplateControl = this;
        image.ApplyStyleSheetSkin(this);
        image.ID = "ProgressImage";
        image.ImageUrl = "~/images/ProgressIndicator.gif";
        AddChild(container, image);
      });
      progress.ID = "UpdateProgress1";
      // Shows the progress image after 1 ms. With no AssociatedUpdatePanelID set, it appears for
      // any async postback on the page.
      progress.DisplayAfter = 1;
      return progress;
    }

    private Button BuildButtonInsert()
    {
      Button button = new Button();
      Button_Insert = button;
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      button.ID = "Button_Insert";
      button.Text = Res("Insert");
      button.ToolTip = Res("Insert");
      button.Click += Button_Insert_Click;
      return button;
    }

    private Button BuildButtonInsertChild()
    {
      Button button = new Button();
      Button_InsertChild = button;
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      button.ID = "Button_InsertChild";
      button.Text = Res("Insert_ChildJob");
      button.Click += Button_InsertChild_Click;
      return button;
    }

    private Button BuildButtonDelete()
    {
      Button button = new Button();
      Button_Delete = button;
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      button.ID = "Button_Delete";
      button.Text = Res("Delete Selected");
      button.ToolTip = Res("Delete Selected");
      button.Click += Button_Delete_Click;
      return button;
    }

    private Button BuildButtonExport()
    {
      Button button = new Button();
      Button_Export = button;
      button.TemplateControl = this;
      button.ApplyStyleSheetSkin(this);
      button.ID = "Button_Export";
      button.Text = Res("Export");
      button.ToolTip = Res("ExportToExcel");
      button.Click += Button_Export_Click;
      return button;
    }

    /// <summary>
    /// Header strip for the bulk-update panel. The extender below uses it as both the expand and
    /// the collapse trigger, and swaps the image inside it.
    /// </summary>
    private Panel BuildPanelUpdate0()
    {
      Panel panel = new Panel();
      PanelUpdate0 = panel;
      panel.TemplateControl = this;
      panel.ApplyStyleSheetSkin(this);
      panel.ID = "PanelUpdate0";
      AddLiteral(panel, " \r\n");

      Label label = new Label();
      LabelUpdate = label;
      label.ApplyStyleSheetSkin(this);
      label.EnableTheming = false;
      label.Font.Bold = true;
      label.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
      label.ID = "LabelUpdate";
      label.Text = Res("Update");
      AddChild(panel, label);
      AddLiteral(panel, "\r\n");

      ImageButton image = new ImageButton();
      ImageExpandCollapse = image;
      image.ApplyStyleSheetSkin(this);
      image.ID = "ImageExpandCollapse";
      image.ImageUrl = "~/images/expand.gif";
      image.ToolTip = Res("Update");
      AddChild(panel, image);
      AddLiteral(panel, "\r\n");
      return panel;
    }

    private Panel BuildPanelUpdate()
    {
      Panel panel = new Panel();
      PanelUpdate = panel;
      panel.TemplateControl = this;
      panel.ApplyStyleSheetSkin(this);
      panel.ID = "PanelUpdate";
      panel.BorderWidth = Unit.Pixel(1);
      panel.BorderStyle = BorderStyle.Solid;
      panel.BorderColor = System.Drawing.Color.FromArgb(170, 170, 170);
      panel.BackColor = System.Drawing.Color.FromArgb(240, 240, 240);
      // Starts at zero height. The extender starts collapsed and resizes the panel when it opens.
      panel.Height = Unit.Pixel(0);
      AddLiteral(panel, "\r\n  ");

      // Each checkbox is paired with the dropdown that follows it. The lists get no items here, so
      // they stay empty unless filled elsewhere.
      CheckBox adminCheck = new CheckBox();
      CheckBox_Admin = adminCheck;
      adminCheck.SkinID = "LabelCheckBox";
      adminCheck.ApplyStyleSheetSkin(this);
      adminCheck.ID = "CheckBox_Admin";
      adminCheck.Text = Res("Assigned_To");
      AddChild(panel, adminCheck);

      DropDownList adminList = new DropDownList();
      AdminList = adminList;
      adminList.ApplyStyleSheetSkin(this);
      adminList.ID = "AdminList";
      AddChild(panel, adminList);
      AddLiteral(panel, "<br />\r\n  ");

      CheckBox statusCheck = new CheckBox();
      CheckBox_Status = statusCheck;
      statusCheck.SkinID = "LabelCheckBox";
      statusCheck.ApplyStyleSheetSkin(this);
      statusCheck.ID = "CheckBox_Status";
      statusCheck.Text = Res("Status");
      AddChild(panel, statusCheck);

      DropDownList statusList = new DropDownList();
      StatusList = statusList;
      statusList.ApplyStyleSheetSkin(this);
      statusList.ID = "StatusList";
      AddChild(panel, statusList);
      AddLiteral(panel, "<br />\r\n  ");

      Button setAttributes = new Button();
      Button_SetAttributes = setAttributes;
      setAttributes.ApplyStyleSheetSkin(this);
      setAttributes.ID = "Button_SetAttributes";
      setAttributes.Text = Res("OK");
      setAttributes.Click += Button_SetAttributes_Click;
      AddChild(panel, setAttributes);
      AddLiteral(panel, "\r\n  ");

      Button toArchive = new Button();
      Button_ToArchive = toArchive;
      toArchive.ApplyStyleSheetSkin(this);
      toArchive.ID = "Button_ToArchive";
      // Both archive buttons start hidden and appear only if code sets Visible to true.
      toArchive.Visible = false;
      toArchive.Text = Res("ToArchive");
      toArchive.ToolTip = Res("ToolTip_ToArchive");
      toArchive.Click += Button_ToArchive_Click;
      AddChild(panel, toArchive);
      AddLiteral(panel, "\r\n  ");

      Button fromArchive = new Button();
      Button_FromArchive = fromArchive;
      fromArchive.ApplyStyleSheetSkin(this);
      fromArchive.ID = "Button_FromArchive";
      fromArchive.Visible = false;
      fromArchive.Text = Res("FromArchive");
      fromArchive.ToolTip = Res("ToolTip_FromArchive");
      fromArchive.Click += Button_FromArchive_Click;
      AddChild(panel, fromArchive);
      AddLiteral(panel, "\r\n");
      return panel;
    }

    private AjaxControlToolkit.CollapsiblePanelExtender BuildCollapsiblePanelExtender1()
    {
      AjaxControlToolkit.CollapsiblePanelExtender extender = new AjaxControlToolkit.CollapsiblePanelExtender();
      CollapsiblePanelExtender1 = extender;
      extender.TemplateControl = this;
      extender.ApplyStyleSheetSkin(this);
      extender.ID = "CollapsiblePanelExtender1";
      // Target, trigger and image IDs are resolved against controls built above, so renaming
      // PanelUpdate, PanelUpdate0 or ImageExpandCollapse breaks the extender.
      extender.TargetControlID = "PanelUpdate";
      extender.ExpandControlID = "PanelUpdate0";
      extender.CollapseControlID = "PanelUpdate0";
      extender.Collapsed = true;
      extender.ImageControlID = "ImageExpandCollapse";
      extender.ExpandedImage = "~/images/collapse.gif";
      extender.CollapsedImage = "~/images/expand.gif";
      // Stops the ImageButton in the header from posting back when clicked, so expanding and
      // collapsing happen only in the browser.
      extender.SuppressPostBack = true;
      return extender;
    }
  }
}
