/*
 * Drives a user maintenance form. On the first request only, Page_Load sets up the date and the
 * role, type, org-unit and language lists. It then runs a setup routine chosen by the numeric
 * "type" query value, and afterwards calls ConfigPage, which switches on that same value again.
 * The routines share state through the session: NewUser and EditUser store an nMember mode (1 or
 * 3), and EditUser also stores the user's id, photo and file data for EditRole and later requests.
 * EditRole loads department or team data by role and shows grid columns and buttons according to
 * Session["nPage"], while the RowDataBound handlers build totals and per-row codes from the
 * nMember mode.
 */
using System;
using System.Data;
using System.IO;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class UserPage : Page
{
  /// <summary>
  /// Everything here runs only on the first request; postbacks skip it, so a handler that needs
  /// fresh grid data must rebind itself, as the add and remove buttons do.
  /// </summary>
  protected void Page_Load(object sender, EventArgs e)
  {
    if(!Page.IsPostBack)
    {
      MultiLanguage.SetDate(AwayUntilDate);

      GLOBAL.LoadRoleList(RoleList);
      GLOBAL.LoadTypeList(TypeList);
      GLOBAL.LoadOrgUnitList(OrgUnitList);
      MultiLanguage.SetLanguage(Language);
      // Convert.ToInt32 of a missing "type" gives 0, which falls to ErrorActions. Because
      // ConfigPage dispatches on the same value afterwards, type 3 runs EditUser then EditRole,
      // and type 2 runs NewUser twice.
      switch(Convert.ToInt32(Request["type"]))
      {
      case 1: StandardActions(); break;
      case 2: NewUser(); break;
      case 3: EditUser(); break;
      case 4: LoadUserCollision(); break;
      case 7: UpdateProfile(); break;
      default: ErrorActions(); break;
      }
      // ConfigPage has to follow the first switch, because EditRole reads Session["UserId"], which
      // EditUser stores.
      ConfigPage();
    }
  }

  /// <summary>
  /// Prepares a blank form for a new user: session mode 1, default list choices, today's date, a
  /// photo area reduced to its insert button, the global LANGUAGE property as the language, and
  /// cleared customer checkboxes.
  /// </summary>
  private void NewUser()
  {
    // Mode 1 makes the grid row handlers disable the checkbox on rows whose leader count is
    // exactly 1.
    Session["nMember"] = 1;

    TabContainer1.ActiveTabIndex = 0;

    // Expects RoleList to hold an item with value "10" after LoadRoleList; the type and org-unit
    // lists simply take their first item.
    RoleList.SelectedValue = "10";
    TypeList.SelectedIndex = 0;
    OrgUnitList.SelectedIndex = 0;
    AwayUntilDate.Text = DateTime.Now.ToString(Resources.Resource.DateFormat);
    LabelPhoto.Visible = false;
    LabelUsername.Visible = false;
    Username.Visible = false;

    Button_PhotoInsert.Text = (string)GetGlobalResourceObject("Resource", "Do_insert");
    Button_PhotoInsert.Visible = true;
    Button_PhotoEdit.Visible = false;
    Button_PhotoDelete.Visible = false;
    FileUpload1.Visible = false;
    Label_File.Visible = false;
    Label_FileDescription.Visible = false;
    FileDescription.Visible = false;
    Button_PhotoSave.Visible = false;

    Active.Checked = true;

    // The language comes from the GetProperty entry named LANGUAGE rather than from any user row,
    // since no user exists yet.
    DataService ds = new DataService("GLOBAL", "GetProperty");
    ds.Command.Parameters["@sPropertyName"].Value = "LANGUAGE";
    ds.LoadDataSet();
    MultiLanguage.SetLanguage(Language, (string)ds.GetDataValue("PROPERTY_VALUE"));

    // Rows holds only the rows of the current page, so only those checkboxes are cleared.
    // HeaderRow is null when the grid has not been bound, hence the separate null check before
    // unticking the header box.
    for(int i = 0; i <= GridViewCustomers.Rows.Count - 1; i++)
    {
      ((CheckBox)(GridViewCustomers.Rows[i].Cells[1].FindControl("chkSelect"))).Checked = false;
    }
    CheckBox headerSelect = GridViewCustomers.HeaderRow == null ? null : (CheckBox)(GridViewCustomers.HeaderRow.FindControl("chkSelect"));
    if(headerSelect != null)
    {
      headerSelect.Checked = false;
    }
  }

  /// <summary>
  /// Loads the user given by the "id" query value and copies its columns into the form. The photo
  /// and attached file go into the session for use after this request.
  /// </summary>
  private void EditUser()
  {
    DataService ds = new DataService("GLOBAL", "GetUser");
    ds.Command.Parameters["@nUserId"].Value = Request["id"];
    ds.LoadDataSet();

    // Mode 3 is also passed to GetUserDepartments below. It makes the row handlers behave like
    // mode 1, except that leader rows get a different code.
    Session["nMember"] = 3;
    Session["UserId"] = ds.GetDataValue("USER_ID");
    Session["UserPhoto"] = (byte[])ds.GetDataValue("PHOTO");
    Session["UserFileContent"] = (byte[])ds.GetDataValue("FILE_CONTENT");
    Session["UserFileContentType"] = ds.GetDataValue("FILE_CONTENT_TYPE");
    Session["UserFileName"] = ds.GetDataValue("FILE_NAME");

    // A missing "Tab" value converts to 0, so the first tab opens.
    TabContainer1.ActiveTabIndex = Convert.ToInt32(Request["Tab"]);

    Username.Text = ((string)ds.GetDataValue("USER_NAME"));
    Name.Text = ((string)ds.GetDataValue("FIRSTNAME"));
    Surname.Text = ((string)ds.GetDataValue("SURNAME"));
    Email.Text = ((string)ds.GetDataValue("EMAIL"));
    Number.Text = ((string)ds.GetDataValue("NUMBER"));
    // The stored password never reaches the form; both boxes get a fixed mask.
    Password.Text = "******";
    Password2.Text = "******";
    RoleList.SelectedValue = Convert.ToString(ds.GetDataValue("ROLE_ID"));
    TypeList.SelectedValue = Convert.ToString(ds.GetDataValue("TYPE_ID"));
    OrgUnitList.SelectedValue = Convert.ToString(ds.GetDataValue("ORGUNIT_ID"));
    MultiLanguage.SetLanguage(Language, (string)ds.GetDataValue("LANGUAGE"));
    Department.Text = ((string)ds.GetDataValue("DEPARTMENT"));
    Phone.Text = ((string)ds.GetDataValue("PHONE"));
    Profession.Text = ((string)ds.GetDataValue("PROFESSION"));
    Item1.Text = ((string)ds.GetDataValue("ITEM1"));
    Item2.Text = ((string)ds.GetDataValue("ITEM2"));
    Item3.Text = ((string)ds.GetDataValue("ITEM3"));
    Item4.Text = ((string)ds.GetDataValue("ITEM4"));
    Note.Text = ((string)ds.GetDataValue("NOTE"));
    // Only ACTIVE equal to 1 ticks the box; any other value leaves the checkbox in whatever state
    // it already had.
    if(Convert.ToInt32(ds.GetDataValue("ACTIVE")) == 1)
    {
      Active.Checked = true;
    }
    // When AWAY is true, the date is read from the AWAYUNTILDATE property through GetProperty, not
    // from the user row, and is reformatted with the resource date pattern.
    if((bool)ds.GetDataValue("AWAY") == true)
    {
      DataService dsProperty = new DataService("GLOBAL", "GetProperty");
      dsProperty.Command.Parameters["@sPropertyName"].Value = "AWAYUNTILDATE";
      dsProperty.LoadDataSet();

      DateTime dt = Convert.ToDateTime(dsProperty.GetDataValue("PROPERTY_VALUE"));
      AwayUntilDate.Text = dt.ToString(Resources.Resource.DateFormat);
    }

    string sFileUrl = (string)ds.GetDataValue("FILE_URL");
    // Edit and delete are offered when the file name of FILE_URL differs from "HELPDESK.JPG" (a
    // case-sensitive comparison), or when a photo is cached. Convert.ToString of a null photo
    // gives "", but of any byte array gives its type name. So any non-null photo array counts as
    // present.
    if((Path.GetFileName(sFileUrl) != "HELPDESK.JPG") || (Convert.ToString(Session["UserPhoto"]) != ""))
    {
      LabelPhoto.Visible = true;
      Button_PhotoInsert.Visible = false;
      Button_PhotoEdit.Visible = true;
      Button_PhotoDelete.Visible = true;
      FileUpload1.Visible = false;
      Label_File.Visible = false;
      Label_FileDescription.Visible = false;
      FileDescription.Visible = false;
      Button_PhotoSave.Visible = false;
    }
    else
    {
      LabelPhoto.Visible = false;
      Button_PhotoInsert.Visible = true;
      Button_PhotoEdit.Visible = false;
      Button_PhotoDelete.Visible = false;
      FileUpload1.Visible = false;
      Label_File.Visible = false;
      Label_FileDescription.Visible = false;
      FileDescription.Visible = false;
      Button_PhotoSave.Visible = false;
    }

    // Parameters are filled after the two-argument call and before the parameterless LoadDataSet,
    // the same set-then-load order the constructor calls above use.
    ds.LoadDataSet("GLOBAL", "GetUserDepartments");
    ds.Command.Parameters["@nUserId"].Value = Request["id"];
    ds.Command.Parameters["@nMember"].Value = (int)Session["nMember"];
    ds.LoadDataSet();
  }

  /// <summary>
  /// Second dispatch on "type": 1 and 3 go to EditRole, 2 goes to NewUser again, and every other
  /// value, including the missing value 0, goes to EditUser.
  /// </summary>
  private void ConfigPage()
  {
    switch(Convert.ToInt32(Request["type"]))
    {
    case 1: EditRole(); break;
    case 2: NewUser(); break;
    case 3: EditRole(); break;
    default: EditUser(); break;
    }
  }

  /// <summary>
  /// Reads the user whose id EditUser left in Session["UserId"] and selects that user's type and
  /// role. It then runs two loads whose procedures depend on the role value: 20 uses department
  /// procedures, 40 team procedures, and anything else GetDepartments2 both times.
  /// </summary>
  private void EditRole()
  {
    DataService ds = new DataService("GLOBAL", "GetUser");
    ds.Command.Parameters["@nUserId"].Value = Session["UserId"];
    ds.LoadDataSet();

    TypeList.SelectedValue = Convert.ToString(ds.GetDataValue("TYPE_ID"));
    RoleList.SelectedValue = Convert.ToString(ds.GetDataValue("ROLE_ID"));

    // The first load passes nMember 1. Roles 20 and 40 also pass the session user id, while the
    // fallback branch sets no user id.
    if(Convert.ToInt32(RoleList.SelectedValue) == 20)
    {
      ds.LoadDataSet("GLOBAL", "GetDepartments3");
      ds.Command.Parameters["@nUserId"].Value = Session["UserId"];
    }
    else if(Convert.ToInt32(RoleList.SelectedValue) == 40)
    {
      ds.LoadDataSet("GLOBAL", "GetTeams3");
      ds.Command.Parameters["@nUserId"].Value = Session["UserId"];
    }
    else
    {
      ds.LoadDataSet("GLOBAL", "GetDepartments2");
    }
    ds.Command.Parameters["@nMember"].Value = 1;
    ds.LoadDataSet();

    // The second load always passes the query-string id and nMember 0. For role 20 it uses
    // GetDepartments2, the same procedure as the fallback.
    if(Convert.ToInt32(RoleList.SelectedValue) == 20)
    {
      ds.LoadDataSet("GLOBAL", "GetDepartments2");
    }
    else if(Convert.ToInt32(RoleList.SelectedValue) == 40)
    {
      ds.LoadDataSet("GLOBAL", "GetTeams4");
    }
    else
    {
      ds.LoadDataSet("GLOBAL", "GetDepartments2");
    }
    ds.Command.Parameters["@nUserId"].Value = Request["id"];
    ds.Command.Parameters["@nMember"].Value = 0;
    ds.LoadDataSet();

    // The role is replaced with "10" only after both loads, so the loads above still used the role
    // stored for the user.
    if(Convert.ToInt32(Session["nPage"]) == 31)
    {
      RoleList.SelectedValue = "10";
    }

    // All columns of the four grids are hidden first (columns 0 to 5 for departments, 0 to 3 for
    // teams). The nPage switch then reveals only the ones its mode needs, so an nPage value not
    // listed leaves every column hidden.
    GridView_UserDepartments.Columns[0].Visible = false;
    GridView_UserDepartments.Columns[1].Visible = false;
    GridView_UserDepartments.Columns[2].Visible = false;
    GridView_UserDepartments.Columns[3].Visible = false;
    GridView_UserDepartments.Columns[4].Visible = false;
    GridView_UserDepartments.Columns[5].Visible = false;
    GridView_UserDepartments2.Columns[0].Visible = false;
    GridView_UserDepartments2.Columns[1].Visible = false;
    GridView_UserDepartments2.Columns[2].Visible = false;
    GridView_UserDepartments2.Columns[3].Visible = false;
    GridView_UserDepartments2.Columns[4].Visible = false;
    GridView_UserDepartments2.Columns[5].Visible = false;
    GridView_UserTeams.Columns[0].Visible = false;
    GridView_UserTeams.Columns[1].Visible = false;
    GridView_UserTeams.Columns[2].Visible = false;
    GridView_UserTeams.Columns[3].Visible = false;
    GridView_UserTeams2.Columns[0].Visible = false;
    GridView_UserTeams2.Columns[1].Visible = false;
    GridView_UserTeams2.Columns[2].Visible = false;
    GridView_UserTeams2.Columns[3].Visible = false;
    switch(Convert.ToInt32(Session["nPage"]))
    {
    // Mode 30 shows department columns 1 to 4, leaving 0 and 5 hidden, and enables both grids and
    // the add and remove buttons.
    case 30:
      {
        GridView_UserDepartments.Columns[1].Visible = true;
        GridView_UserDepartments.Columns[2].Visible = true;
        GridView_UserDepartments.Columns[3].Visible = true;
        GridView_UserDepartments.Columns[4].Visible = true;
        GridView_UserDepartments2.Columns[1].Visible = true;
        GridView_UserDepartments2.Columns[2].Visible = true;
        GridView_UserDepartments2.Columns[3].Visible = true;
        GridView_UserDepartments2.Columns[4].Visible = true;
        GridView_UserDepartments.ShowHeader = true;
        GridView_UserDepartments2.ShowHeader = true;
        GridView_UserDepartments.Enabled = true;
        GridView_UserDepartments2.Enabled = true;
        Button_DepartmentAdd.Enabled = true;
        Button_DepartmentRemove.Enabled = true;
        ReloadPage();
        break;
      }
    // Modes 31 and 32 do the same thing. Only column 0 shows, the labels switch to the Members and
    // Heads resources, and the second grid and both buttons are disabled, so only the first grid
    // stays usable.
    case 31:
      {
        GridView_UserDepartments.Columns[0].Visible = true;
        GridView_UserDepartments2.Columns[0].Visible = true;
        LabelMembers.Text = (string)GetGlobalResourceObject("Resource", "Members");
        LabelUsers.Text = (string)GetGlobalResourceObject("Resource", "Heads");
        GridView_UserDepartments.ShowHeader = true;
        GridView_UserDepartments2.ShowHeader = true;
        GridView_UserDepartments.Enabled = true;
        GridView_UserDepartments2.Enabled = false;
        Button_DepartmentAdd.Enabled = false;
        Button_DepartmentRemove.Enabled = false;
        ReloadPage();
        break;
      }
    case 32:
      {
        GridView_UserDepartments.Columns[0].Visible = true;
        GridView_UserDepartments2.Columns[0].Visible = true;
        LabelMembers.Text = (string)GetGlobalResourceObject("Resource", "Members");
        LabelUsers.Text = (string)GetGlobalResourceObject("Resource", "Heads");
        GridView_UserDepartments.ShowHeader = true;
        GridView_UserDepartments2.ShowHeader = true;
        GridView_UserDepartments.Enabled = true;
        GridView_UserDepartments2.Enabled = false;
        Button_DepartmentAdd.Enabled = false;
        Button_DepartmentRemove.Enabled = false;
        ReloadPage();
        break;
      }
    // Team modes mirror the department modes, using columns 1 to 3, but unlike 30 to 32 they do
    // not call ReloadPage.
    case 40:
      {
        GridView_UserTeams.Columns[1].Visible = true;
        GridView_UserTeams.Columns[2].Visible = true;
        GridView_UserTeams.Columns[3].Visible = true;
        GridView_UserTeams2.Columns[1].Visible = true;
        GridView_UserTeams2.Columns[2].Visible = true;
        GridView_UserTeams2.Columns[3].Visible = true;
        GridView_UserTeams.ShowHeader = true;
        GridView_UserTeams2.ShowHeader = true;
        GridView_UserTeams.Enabled = true;
        GridView_UserTeams2.Enabled = true;
        Button_TeamAdd.Enabled = true;
        Button_TeamRemove.Enabled = true;
        break;
      }
    // Modes 41 and 42 are identical: only column 0 shows, the team labels switch to Members and
    // Heads, and the second grid and both team buttons are disabled.
    case 41:
      {
        GridView_UserTeams.Columns[0].Visible = true;
        GridView_UserTeams2.Columns[0].Visible = true;
        LabelTeams.Text = (string)GetGlobalResourceObject("Resource", "Members");
        LabelTeams2.Text = (string)GetGlobalResourceObject("Resource", "Heads");
        GridView_UserTeams.ShowHeader = true;
        GridView_UserTeams2.ShowHeader = true;
        GridView_UserTeams.Enabled = true;
        GridView_UserTeams2.Enabled = false;
        Button_TeamAdd.Enabled = false;
        Button_TeamRemove.Enabled = false;
        break;
      }
    case 42:
      {
        GridView_UserTeams.Columns[0].Visible = true;
        GridView_UserTeams2.Columns[0].Visible = true;
        LabelTeams.Text = (string)GetGlobalResourceObject("Resource", "Members");
        LabelTeams2.Text = (string)GetGlobalResourceObject("Resource", "Heads");
        GridView_UserTeams.ShowHeader = true;
        GridView_UserTeams2.ShowHeader = true;
        GridView_UserTeams.Enabled = true;
        GridView_UserTeams2.Enabled = false;
        Button_TeamAdd.Enabled = false;
        Button_TeamRemove.Enabled = false;
        break;
      }
    }
  }

  /// <summary>
  /// Empties the text boxes, ticks Active, hides the away label and re-enables the role and type
  /// lists; AwayUntilDate keeps the date set in Page_Load.
  /// </summary>
  private void StandardActions()
  {
    Username.Text = "";
    Name.Text = "";
    Surname.Text = "";
    Email.Text = "";
    Number.Text = "";
    Password.Text = "";
    Password2.Text = "";

    Active.Checked = true;

    CustomerName.Text = "";
    LabelAwayUntil.Visible = false;

    RoleList.SelectedValue = "";
    RoleList.Enabled = true;
    TypeList.SelectedValue = "";
    TypeList.Enabled = true;
    OrgUnitList.SelectedValue = "";
    Language.SelectedValue = "";

    Department.Text = "";
    Phone.Text = "";
    Profession.Text = "";

    Item1.Text = "";
    Item2.Text = "";
    Item3.Text = "";
    Item4.Text = "";

    Note.Text = "";
  }

  /// <summary>
  /// Puts the Msg008 resource text into every text field, unticks Active and disables the role and
  /// type lists. OrgUnitList and Language lose their selection but stay enabled.
  /// </summary>
  private void ErrorActions()
  {
    Username.Text = Resources.Error.Msg008;
    Name.Text = Resources.Error.Msg008;
    Surname.Text = Resources.Error.Msg008;
    Email.Text = Resources.Error.Msg008;
    Number.Text = Resources.Error.Msg008;
    Password.Text = Resources.Error.Msg008;
    Password2.Text = Resources.Error.Msg008;

    Active.Checked = false;

    LabelAwayUntil.Visible = false;
    AwayUntilDate.Text = Resources.Error.Msg008;

    RoleList.ClearSelection();
    RoleList.Enabled = false;
    TypeList.ClearSelection();
    TypeList.Enabled = false;
    OrgUnitList.ClearSelection();
    Language.ClearSelection();

    Department.Text = Resources.Error.Msg008;
    Phone.Text = Resources.Error.Msg008;
    Profession.Text = Resources.Error.Msg008;

    Item1.Text = Resources.Error.Msg008;
    Item2.Text = Resources.Error.Msg008;
    Item3.Text = Resources.Error.Msg008;
    Item4.Text = Resources.Error.Msg008;

    Note.Text = Resources.Error.Msg008;
  }

  /// <summary>
  /// Marks the sorted column in the customer header and hands pager rows to the shared GLOBAL pager
  /// formatter.
  /// </summary>
  protected void GridViewCustomers_RowDataBound(object sender, GridViewRowEventArgs e)
  {
    if(e.Row.RowType == DataControlRowType.Header)
    {
      int i;
      for(i = 0; i <= e.Row.Cells.Count - 1; i++)
      {
        // Matching needs the header cell text to equal the sort expression exactly, and the loop
        // stops at the first match. An ascending sort appends sGridSortDESC, a descending one
        // sGridSortASC.
        if(GridViewCustomers.SortExpression != null &&
           e.Row.Cells[i].Text == GridViewCustomers.SortExpression)
        {
          if(GridViewCustomers.SortDirection.ToString() == "Ascending")
          {
            e.Row.Cells[i].Text += GLOBAL.sGridSortDESC;
            break;
          }
          else if(GridViewCustomers.SortDirection.ToString() == "Descending")
          {
            e.Row.Cells[i].Text += GLOBAL.sGridSortASC;
            break;
          }
        }
      }
    }
    else if(e.Row.RowType == DataControlRowType.Pager)
    {
      GLOBAL.SetGridPager((GridView)sender, e);
    }
  }

  /// <summary>
  /// Clearing also disables the box; Button_SetCustomer_Click can fill it again but does not
  /// re-enable it.
  /// </summary>
  protected void ButtonClearCustomer_Click(object sender, ImageClickEventArgs e)
  {
    CustomerName.Text = "";
    CustomerName.Enabled = false;
  }

  protected void Button_SetCustomer_Click(object sender, EventArgs e)
  {
    int i;

    // Each checked row on the current page overwrites the name, so with several ticked the last
    // one wins; with none ticked the name stays as it was.
    for(i = 0; i <= GridViewCustomers.Rows.Count - 1; i++)
    {
      if(((CheckBox)(GridViewCustomers.Rows[i].Cells[1].FindControl("chkSelect"))).Checked == true)
      {
        CustomerName.Text = ((Label)(GridViewCustomers.Rows[i].Cells[0].FindControl("PageLink"))).Text;
      }
    }
  }

  /// <summary>
  /// Header totals and per-row codes depend on Session["nMember"], which must already hold an int
  /// (NewUser and EditUser set it).
  /// </summary>
  protected void GridView_UserDepartments_RowDataBound(object sender, GridViewRowEventArgs e)
  {
    int iLeaders;

    if(e.Row.RowType == DataControlRowType.Header)
    {
      // In modes 0 and 2 the total counts every current row of the DataView's underlying table,
      // excluding deleted rows and ignoring any view filter or paging. In other modes the user's
      // DEPARTMENT_LEADERS rows are subtracted: 12 rows and 3 leader rows give 9.
      if(((int)Session["nMember"] == 0) || ((int)Session["nMember"] == 2))
      {
        ((Label)(e.Row.Cells[6].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserDepartments.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length);
      }
      else
      {
        iLeaders = Convert.ToInt32(GLOBAL.GetDataValue("COUNT (ID)", "GLOBAL.DEPARTMENT_LEADERS", "DEPARTMENT_LEADERS.USER_ID = ?", (int)Session["UserId"]));
        ((Label)(e.Row.Cells[6].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserDepartments.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length - iLeaders);
      }
    }
    else if(e.Row.RowType == DataControlRowType.Pager)
    {
      GLOBAL.SetGridPager((GridView)sender, e);
    }
    else if(e.Row.RowType == DataControlRowType.DataRow)
    {
      // Cell 4 holds a leader count parsed as an integer, and cell 6 gets a numeric code. Setting
      // a cell's Text removes its child controls, including chkSelect, whereas the leader branches
      // of modes 1 and 3 add a literal and keep the checkbox, only disabling it.
      if((int)Session["nMember"] == 0)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[4].Text);
        // Mode 0 tests for any leader (> 0), while modes 1 and 3 test for exactly 1: a count of 2
        // gives 384 here but 387 in mode 1.
        if(iLeaders > 0)
        {
          e.Row.Cells[6].Text = Convert.ToString(384);
        }
        else
        {
          e.Row.Cells[6].Text = Convert.ToString(385);
        }
      }
      else if((int)Session["nMember"] == 1)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[4].Text);
        if(iLeaders == 1)
        {
          e.Row.Cells[6].Controls.Add(new LiteralControl(Convert.ToString(386)));
          ((CheckBox)e.Row.Cells[6].FindControl("chkSelect")).Enabled = false;
        }
        else
        {
          e.Row.Cells[6].Text = Convert.ToString(387);
        }
      }
      else if((int)Session["nMember"] == 2)
      {
        // Mode 2 writes the same code on every row without reading the count.
        e.Row.Cells[6].Text = Convert.ToString(388);
      }
      else if((int)Session["nMember"] == 3)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[4].Text);
        if(iLeaders == 1)
        {
          e.Row.Cells[6].Controls.Add(new LiteralControl(Convert.ToString(389)));
          ((CheckBox)e.Row.Cells[6].FindControl("chkSelect")).Enabled = false;
        }
        else
        {
          e.Row.Cells[6].Text = Convert.ToString(387);
        }
      }
    }
  }

  /// <summary>
  /// The header total counts all current rows with no leader subtraction. Data rows get 387 in mode
  /// 0; in modes 1 and 3 they get a 390 literal beside a disabled checkbox, and mode 2 leaves them
  /// unchanged.
  /// </summary>
  protected void GridView_UserDepartments2_RowDataBound(object sender, GridViewRowEventArgs e)
  {
    if(e.Row.RowType == DataControlRowType.Header)
    {
      ((Label)(e.Row.Cells[6].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserDepartments2.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length);
    }
    else if(e.Row.RowType == DataControlRowType.Pager)
    {
      GLOBAL.SetGridPager((GridView)sender, e);
    }
    else if(e.Row.RowType == DataControlRowType.DataRow)
    {
      if((int)Session["nMember"] == 0)
      {
        e.Row.Cells[6].Text = Convert.ToString(387);
      }
      else if(((int)Session["nMember"] == 1) ||
              ((int)Session["nMember"] == 3))
      {
        e.Row.Cells[6].Controls.Add(new LiteralControl(Convert.ToString(390)));
        ((CheckBox)e.Row.Cells[6].FindControl("chkSelect")).Enabled = false;
      }
    }
  }

  /// <summary>
  /// The page index is reset so the rebound list starts on its first page. The nMember select
  /// parameter is separate from Session["nMember"], which the row handlers keep reading unchanged.
  /// </summary>
  protected void Button_DepartmentAdd_Click(object sender, EventArgs e)
  {
    GridView_UserDepartments.PageIndex = 0;
    ObjectDataSourceUserDepartments.SelectParameters["nMember"].DefaultValue = Convert.ToString(0);
    GridView_UserDepartments.DataBind();
  }

  /// <summary>
  /// Same as the add button, but rebinds with select parameter nMember 1.
  /// </summary>
  protected void Button_DepartmentRemove_Click(object sender, EventArgs e)
  {
    GridView_UserDepartments.PageIndex = 0;
    ObjectDataSourceUserDepartments.SelectParameters["nMember"].DefaultValue = Convert.ToString(1);
    GridView_UserDepartments.DataBind();
  }

  /// <summary>
  /// Same scheme as the department handler on fewer columns: cell 2 holds the leader count and cell
  /// 4 the total label and code. The header subtraction counts TEAM_LEADERS rows for the session
  /// user.
  /// </summary>
  protected void GridView_UserTeams_RowDataBound(object sender, GridViewRowEventArgs e)
  {
    int iLeaders;

    if(e.Row.RowType == DataControlRowType.Header)
    {
      if(((int)Session["nMember"] == 0) || ((int)Session["nMember"] == 2))
      {
        ((Label)(e.Row.Cells[4].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserTeams.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length);
      }
      else
      {
        iLeaders = Convert.ToInt32(GLOBAL.GetDataValue("COUNT (ID)", "GLOBAL.TEAM_LEADERS", "TEAM_LEADERS.USER_ID = ?", (int)Session["UserId"]));
        ((Label)(e.Row.Cells[4].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserTeams.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length - iLeaders);
      }
    }
    else if(e.Row.RowType == DataControlRowType.Pager)
    {
      GLOBAL.SetGridPager((GridView)sender, e);
    }
    else if(e.Row.RowType == DataControlRowType.DataRow)
    {
      if((int)Session["nMember"] == 0)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[2].Text);
        if(iLeaders > 0)
        {
          e.Row.Cells[4].Text = Convert.ToString(384);
        }
        else
        {
          e.Row.Cells[4].Text = Convert.ToString(385);
        }
      }
      else if((int)Session["nMember"] == 1)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[2].Text);
        if(iLeaders == 1)
        {
          e.Row.Cells[4].Controls.Add(new LiteralControl(Convert.ToString(386)));
          ((CheckBox)e.Row.Cells[4].FindControl("chkSelect")).Enabled = false;
        }
        else
        {
          e.Row.Cells[4].Text = Convert.ToString(387);
        }
      }
      else if((int)Session["nMember"] == 2)
      {
        e.Row.Cells[4].Text = Convert.ToString(388);
      }
      else if((int)Session["nMember"] == 3)
      {
        iLeaders = Convert.ToInt32(e.Row.Cells[2].Text);
        if(iLeaders == 1)
        {
          e.Row.Cells[4].Controls.Add(new LiteralControl(Convert.ToString(389)));
          ((CheckBox)e.Row.Cells[4].FindControl("chkSelect")).Enabled = false;
        }
        else
        {
          e.Row.Cells[4].Text = Convert.ToString(387);
        }
      }
    }
  }

  /// <summary>
  /// Mirrors the second department grid's handler, except that modes 1 and 3 set the cell's Text to
  /// 390 instead of adding a literal before looking up chkSelect.
  /// </summary>
  protected void GridView_UserTeams2_RowDataBound(object sender, GridViewRowEventArgs e)
  {
    if(e.Row.RowType == DataControlRowType.Header)
    {
      ((Label)(e.Row.Cells[4].FindControl("LabelTotal"))).Text = Convert.ToString(((DataView)GridView_UserTeams2.DataSource).Table.Select(null, null, DataViewRowState.CurrentRows).Length);
    }
    else if(e.Row.RowType == DataControlRowType.Pager)
    {
      GLOBAL.SetGridPager((GridView)sender, e);
    }
    else if(e.Row.RowType == DataControlRowType.DataRow)
    {
      if((int)Session["nMember"] == 0)
      {
        e.Row.Cells[4].Text = Convert.ToString(387);
      }
      else if(((int)Session["nMember"] == 1) ||
              ((int)Session["nMember"] == 3))
      {
        e.Row.Cells[4].Text = Convert.ToString(390);
        ((CheckBox)e.Row.Cells[4].FindControl("chkSelect")).Enabled = false;
      }
    }
  }

  /// <summary>
  /// Team counterpart of the department add button, driving ObjectDataSource3 with nMember 0.
  /// </summary>
  protected void Button_TeamAdd_Click(object sender, EventArgs e)
  {
    GridView_UserTeams.PageIndex = 0;
    ObjectDataSource3.SelectParameters["nMember"].DefaultValue = Convert.ToString(0);
    GridView_UserTeams.DataBind();
  }

  /// <summary>
  /// Rebinds the team grid from page 0 with nMember 1 on ObjectDataSource3.
  /// </summary>
  protected void Button_TeamRemove_Click(object sender, EventArgs e)
  {
    GridView_UserTeams.PageIndex = 0;
    ObjectDataSource3.SelectParameters["nMember"].DefaultValue = Convert.ToString(1);
    GridView_UserTeams.DataBind();
  }
}
