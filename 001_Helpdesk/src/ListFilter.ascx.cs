/*
 * Builds a filter panel of labels, text boxes, drop-down lists and check boxes from the columns
 * registered through AddColumn. It then turns the entered values into a SQL where clause, kept in
 * Session under the filter name. CreateControls has to run after every AddColumn call and before a
 * click is handled, because the click handlers read the controls it creates. Each entered value is
 * also stored in Session under a key made from the filter name, control kind and index. For users
 * with the filter-save role it is written to TUserSettings as well, so CreateControls can restore
 * it on a later visit.
 */
using System;
using System.Data;
using System.Configuration;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

using System.Data.OleDb;

using AjaxControlToolkit;

public partial class ListFilter : System.Web.UI.UserControl
{
  /// <summary>
  /// Every per-column array is sized by this, so at most 20 columns can be registered.
  /// </summary>
  private const int MAX_CONTROLS = 20;
  /// <summary>
  /// Number of columns registered so far; it is both the next free array slot and the loop bound in
  /// CreateControls, ButtonClear_Click and Filter.
  /// </summary>
  private int m_nCount;
  /// <summary>
  /// Prefix for every Session key and stored setting this control uses, for example
  /// "&lt;name&gt;_TextBox2" or "&lt;name&gt;_Condition"; Session[&lt;name&gt;] itself holds the
  /// finished where clause.
  /// </summary>
  private string m_sFilterName;
  public DropDownList m_listCondition;
  public Button m_buttonFilter;
  public Button m_buttonClear;
  /// <summary>
  /// Parallel arrays indexed by column number; for a given index only the control matching its type
  /// is created, so the other arrays keep null at that slot.
  /// </summary>
  private Label[] l = new Label[MAX_CONTROLS];
  private TextBox[] t = new TextBox[MAX_CONTROLS];
  private DropDownList[] d = new DropDownList[MAX_CONTROLS];
  private CheckBox[] ch = new CheckBox[MAX_CONTROLS];
  /// <summary>
  /// Type codes used by the code: 0 date, 1 numeric, 2 text, 3 item, 4 role, 5 org unit, 6
  /// confirmation status, 7 check box, 8 and 9 user lists.
  /// </summary>
  private int[] m_nTypes = new int[MAX_CONTROLS];
  private string[] m_sNames = new string[MAX_CONTROLS];
  private string[] m_sColumns = new string[MAX_CONTROLS];

  protected void Page_Load(object sender, EventArgs e)
  {
    if (!IsPostBack)
    {
      LabelFilter.Text = LabelFilter.Text.ToUpper();
    }
  }

  //Parameters for AddColumn:
  // sName-Filter Name, sColumn-Database Column, nType-0 (date), 1 (numeric), 2 (string), 3 (item), 4 (role), 6 (Confirmation Status)
  public void AddColumn(string sName, string sColumn, int nType)
  {
    // There is no bounds check, so a 21st call throws IndexOutOfRangeException.
    m_sNames[m_nCount] = sName;
    m_sColumns[m_nCount] = sColumn;
    m_nTypes[m_nCount] = nType;
    m_nCount++;
  }

  /// <summary>
  /// Sets the filter name, loads any saved settings into Session, then creates one control group
  /// per registered column, each restored from Session, followed by the OK and Clear buttons and
  /// the AND/OR/NOT selector.
  /// </summary>
  public void CreateControls(MasterPage Master, Page Parent, string sFilterName, int nEntityType)
  {
    bool bDataBindDropList = true;

    m_sFilterName = sFilterName;
    // Shows the summary already held in Session before any controls exist.
    UpdateValue();
    bool bReload = false;

    Dictionary<string, string> map = new Dictionary<string, string>();
    int nUser = GLOBAL.GetObjectInt(Session["UserID"]);
    if (nUser > 0)
    {
      // Loads every saved setting whose name starts with the filter name, for example
      // "<name>_TextBox0", so the loop below can copy it into Session where the controls read
      // from.
      GLOBAL.SqlGetStringMap("select USERSETTINGS_NAME, USERSETTINGS_STRING from TUserSettings where USERSETTINGS_NAME like '" + m_sFilterName + @"%' and USERSETTINGS_USER_ID = " + nUser, "USERSETTINGS_NAME", "USERSETTINGS_STRING", ref map);
    }

    foreach (KeyValuePair<string, string> pair in map)
    {
      // Any saved row marks the filter for rebuilding at the end, when the where clause itself is
      // missing from Session.
      bReload = true;
      Session[pair.Key] = pair.Value;
    }

    for(int i = 0; i < m_nCount; i++)
    {
      if (i > 0)
      {
        PanelControls.Controls.Add(new LiteralControl("<br/>"));
      }

      // Check-box columns carry their caption on the check box itself, so only the other types get
      // a separate label.
      if (m_nTypes[i] != 7)
      {
        l[i] = new Label();
        l[i].SkinID = "MiddleRightLabel";
        l[i].ID = "Label" + i;
        l[i].Text = m_sNames[i];

        PanelControls.Controls.Add(l[i]);
        PanelControls.Controls.Add(new LiteralControl(" "));
      }

      if (m_nTypes[i] == 7)
      {
        ch[i] = new CheckBox();
        ch[i].Text = m_sNames[i];
        ch[i].ID = "CheckBox" + i;
        string sCheckBox = m_sFilterName + "_CheckBox" + i;
        string sCheck = GLOBAL.GetObjectString(Session[sCheckBox]);
        // "1" is the value Filter stores for a ticked box; any other value leaves it unticked.
        if (sCheck == "1")
          ch[i].Checked = true;

        PanelControls.Controls.Add(ch[i]);
      }
      else if (m_nTypes[i] == 3 || m_nTypes[i] == 4 || m_nTypes[i] == 5 || m_nTypes[i] == 6 || m_nTypes[i] == 8 || m_nTypes[i] == 9)
      {
        d[i] = new DropDownList();
        bDataBindDropList = true;

        d[i].ID = "DropDownList" + i;

        PanelControls.Controls.Add(d[i]);

        // Field names come from the column name minus its first character, upper-cased: a column
        // "Xabc" binds ABC_ID as value and ABC_NAME as text. Types 5, 8 and 9 override this below.
        string sData = m_sColumns[i].Substring(1).ToUpper();
        d[i].DataValueField = sData + "_ID";
        d[i].DataTextField = sData + "_NAME";

        if (m_nTypes[i] == 3)
        {
          d[i].DataSource = GLOBAL.GetItemList(nEntityType, m_sColumns[i]);
        }
        else if (m_nTypes[i] == 4)
        {
          d[i].DataSource = GLOBAL.GetRoleList(); ;
        }
        else if (m_nTypes[i] == 5)
        {
          d[i].DataValueField = "ORGUNIT_ID";
          d[i].DataTextField = "ORGUNIT_NAME";
          d[i].DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
        }
        else if (m_nTypes[i] == 6)
        {
          // The confirmation list is filled by hand, not bound, so the blank-item step below must
          // be skipped for it.
          bDataBindDropList = false;
          if (!IsPostBack)
          {
            // Values 1 to 3 are compared later against the low three bits of CONFIRM_FLAGS; 0
            // means no filter.
            d[i].Items.Insert(0, "");
            d[i].Items[0].Value = "0";
            d[i].Items.Insert(1, Resources.Resource.Confirmation_ToConfirm);
            d[i].Items[1].Value = "1";
            d[i].Items.Insert(2, Resources.Resource.Confirmation_Confirmed);
            d[i].Items[2].Value = "2";
            d[i].Items.Insert(3, Resources.Resource.Confirmation_Rejected);
            d[i].Items[3].Value = "3";
          }
        }
        else if(m_nTypes[i] == 8 || m_nTypes[i] == 9)
        {
          d[i].DataValueField = "USER_ID";
          d[i].DataTextField = "USER_USERNAME";
          // Limits the user list to users appearing in this column of the ticket (1), order
          // (131072) or job (4) table; any other entity type leaves the where part empty and lists
          // every user.
          string sWhere = "";
          if (nEntityType == 1)
          {
            sWhere = @" where USER_ID in (select distinct " + m_sColumns[i] + @" from TTicket)"+
            @" order by USER_USERNAME";
          }
          if (nEntityType == 131072)
          {
            sWhere = @" where USER_ID in (select distinct " + m_sColumns[i] + @" from TOrder)" +
            @" order by USER_USERNAME";
          }
          if (nEntityType == 4)
          {
            sWhere = @" where USER_ID in (select distinct " + m_sColumns[i] + @" from TJob)" +
            @" order by USER_USERNAME";
          }
          d[i].DataSource = GLOBAL.GetList("select * from TUser" + sWhere);
        }
 
        if (bDataBindDropList)
        {
          d[i].DataBind();
          // The blank first item with value "0" means "not filtered"; Filter skips any list whose
          // selected value is "0".
          d[i].Items.Insert(0, "");
          d[i].Items[0].Value = "0";
        }

        string sDrop = m_sFilterName + "_DropDown" + i;
        string sDrop2 = GLOBAL.GetObjectString(Session[sDrop]);
        // Only a non-empty stored value is applied, so an unsaved list keeps its first item
        // selected.
        if (sDrop2.Length > 0)
          d[i].SelectedValue = GLOBAL.GetObjectString(Session[sDrop]);
      }
      else
      {
        t[i] = new TextBox();
        t[i].ID = "TextBox" + i;
        string sText = m_sFilterName + "_TextBox" + i;
        t[i].Text = GLOBAL.GetObjectString(Session[sText]);
        // Number columns of the three entity types get a client-side key handler that limits
        // typing to digits.
        if (nEntityType == 1 && m_sColumns[i] == "TICKET_NUMBER" || 
          nEntityType == 131072 && m_sColumns[i] == "ORDER_NUMBER" ||
          nEntityType == 4 && m_sColumns[i] == "JOB_NUMBER")
        {
           t[i].Attributes.Add("onkeypress", "return NumericOnlyKeyCheck(event);");
        }

        if (m_nTypes[i] == 0)
        {
          t[i].SkinID = "DateTextBox";

          PanelControls.Controls.Add(t[i]);

          // Date columns get a calendar button plus a CalendarExtender that writes into the text
          // box in the resource date format; the IDs tie the extender to both controls.
          ImageButton ib = new ImageButton();
          ib.ImageUrl = "Images/Calendar.gif";
          ib.ID = "CalendarImageButton" + i;
          PanelControls.Controls.Add(ib);

          CalendarExtender ce = new CalendarExtender();

          ce.Format = Convert.ToString(Resources.Resource.DateFormat);

          ce.ID = "CalendarExtender" + i;
          ce.TargetControlID = t[i].ID;
          ce.PopupButtonID = ib.ID;

          PanelControls.Controls.Add(ce);

          t[i].ToolTip = Resources.Resource.DateOrPeriod;
          // Date columns are never of type 7, so the label l[i] exists here.
          l[i].ToolTip = Resources.Resource.DateOrPeriod;
        }
        else
        {
          t[i].SkinID = "MiddleTextBox";
          PanelControls.Controls.Add(t[i]);
        }
      }
    }

    m_buttonFilter = new Button();
    m_buttonFilter.ID = "buttonFilter";
    m_buttonFilter.Style["margin"] = "2pt 2pt;";
    m_buttonFilter.Width = Unit.Pixel(50);
    m_buttonFilter.Text = Resources.Resource.OK;
    m_buttonFilter.Click += new EventHandler(this.ButtonFilter_Click);

    PanelControls.Controls.Add(m_buttonFilter);

    m_buttonClear = new Button();
    m_buttonClear.ID = "buttonClear";
    m_buttonClear.Style["margin"] = "2pt 2pt;";
    m_buttonClear.Text = Resources.Resource.Clear;
    m_buttonClear.Click += new EventHandler(this.ButtonClear_Click);

    PanelControls.Controls.Add(m_buttonClear);

    m_listCondition = new DropDownList();
    m_listCondition.ID = "listCondition";
    m_listCondition.Style["margin"] = "1pt 5pt;";
    m_listCondition.Items.Add(new ListItem("AND", "0"));
    m_listCondition.Items.Add(new ListItem("OR", "1"));
    m_listCondition.Items.Add(new ListItem("NOT", "2"));
    // Restores AND (0), OR (1) or NOT (2) as last stored by Filter.
    m_listCondition.SelectedValue = GLOBAL.GetObjectString(Session[m_sFilterName + "_Condition"]);
    m_listCondition.EnableTheming = false;

    PanelControls.Controls.Add(m_listCondition);

    // One 28-pixel row per column plus one for the buttons; three columns give 112 pixels.
    PanelControls.Height = Unit.Pixel((m_nCount + 1) * 28);

    object o = Session[m_sFilterName];
    // Saved settings were loaded but no where clause is in Session yet, so Filter runs once to
    // rebuild it from the restored controls.
    if (o == null && bReload) //If settings are loaded and filter isn't reloaded to variable
    {
      Filter();
    }
  }

  /// <summary>
  /// Resets every control to its empty value, runs Filter so Session and saved settings become
  /// empty, then reloads the same URL so the page is rebuilt from the cleared state.
  /// </summary>
  protected void ButtonClear_Click(Object sender, EventArgs e)
  {
    m_listCondition.SelectedValue = "0";

    for (int i = 0; i < m_nCount; i++)
    {
      // Text, number and date types are 0 to 2, so "< 3" selects every text box.
      if (m_nTypes[i] < 3) //Date, numeric, string
        t[i].Text = "";
      else if (m_nTypes[i] == 3 || m_nTypes[i] == 4 || m_nTypes[i] == 5 || m_nTypes[i] == 6 || m_nTypes[i] == 8 || m_nTypes[i] == 9)
        d[i].SelectedValue = "0";
      else if(m_nTypes[i] == 7) 
        ch[i].Checked = false;
    }

    // The panel only collapses when the settings were saved, which is what Filter returns.
    if(Filter())
      CollapsePanel();

    Response.Redirect(this.Context.Request.Url.ToString());

  }

  protected void CollapsePanel()
  {
    CollapsiblePanelExtender cpe = (CollapsiblePanelExtender)this.FindControl("CollapsiblePanelExtender1");

    if (cpe != null)
    {
      cpe.ClientState = "true";
      cpe.Collapsed = true;
    }
  }

  /// <summary>
  /// Applies the current control values. As in ButtonClear_Click, the panel collapses only when
  /// Filter could save the settings.
  /// </summary>
  protected void ButtonFilter_Click(Object sender, EventArgs e)
  {
    if (Filter())
      CollapsePanel();
  }

  /// <summary>
  /// Keeps a value in Session for the current session and adds it to the parallel name and value
  /// lists that SaveFilter later writes out.
  /// </summary>
  protected void AddFilterItem(string sItem, string sValue, ref ArrayList listColumns, ref ArrayList listValues)
  {
    Session[sItem] = sValue;
    listColumns.Add(sItem);
    listValues.Add(sValue);
  }

  /// <summary>
  /// Builds the where clause from all filled controls, stores it and a readable summary in Session,
  /// saves the values when the role allows, and returns true only if that save succeeded.
  /// </summary>
  protected bool Filter()
  {
    bool bRun = false;
    int i;

    ArrayList listColumns = new ArrayList();
    ArrayList listValues = new ArrayList();

    AddFilterItem(m_sFilterName + "_Condition", m_listCondition.SelectedValue, ref listColumns, ref listValues);

    string sHead = "";
    string sFilter = " where (";
    bool bFilter = false;
    bool bLike = false;
    // NOT switches comparisons to <> and "not like" and joins terms with AND, so every given
    // condition must fail. OR joins with OR and keeps plain comparisons.
    bool bToken = m_listCondition.SelectedValue == "2";
    bool bSelect = m_listCondition.SelectedValue == "0" || bToken;
    string sEq = bToken ? " <> " : " = ";
    string sLk = bToken ? " not like " : " like ";
    // True until the first term is written, so the joining AND or OR goes only between terms.
    bool bCondition = true;

    for (i = 0; i < m_nCount; i++)
    {
      string sCol = m_sColumns[i];

      string sText = "";
      string sData = "";

      if (m_nTypes[i] < 3)
      {
        sData = m_sFilterName + "_TextBox" + i;

        if (t[i].Text.Length > 0)
        {
          sText = t[i].Text;
          bFilter = true;

          AddFilterItem(sData, sText, ref listColumns, ref listValues);

          sHead = sHead + m_sNames[i] + ":" + sText + "; ";
        }
        else
          Session[sData] = "";
      }
      else if (m_nTypes[i] == 3 || m_nTypes[i] == 4 || m_nTypes[i] == 5 || m_nTypes[i] == 6 || m_nTypes[i] == 8 || m_nTypes[i] == 9) //Drop
      {
        sData = m_sFilterName + "_DropDown" + i;

        if (d[i].SelectedValue != "0")
        {
          sText = d[i].SelectedValue;
          AddFilterItem(sData, sText, ref listColumns, ref listValues);
          // A ListItem prints as its text, so the summary shows the chosen name rather than its
          // ID.
          sHead = sHead + m_sNames[i] + ":" + d[i].Items[d[i].SelectedIndex] + "; ";
          bFilter = true;
        }
        else
          Session[sData] = "";
      }
      else if (m_nTypes[i] == 7) //Checkbox
      {
        sData = m_sFilterName + "_CheckBox" + i;

        if (ch[i].Checked)
        {
          sText = "1";
          AddFilterItem(sData, sText, ref listColumns, ref listValues);
          sHead = sHead + m_sNames[i] + "; ";
          bFilter = true;
        }
        else
          Session[sData] = "";
      }

      // Only controls that supplied a value add a term; two text filters under OR give "where (A =
      // 'x' OR B = 'y' ) ".
      if (sText.Length > 0)
      {
        if (bCondition)
          bCondition = false;
        else
          sFilter += (bSelect?" AND ":" OR ");

        // A star anywhere becomes the SQL wildcard % and switches text comparisons to like. The
        // flag is not reset for later columns.
        if (sText.IndexOf("*") > -1)
        {
          sText = sText.Replace("*", "%");
          bLike = true;
        }

        // Doubles single quotes for typed values before they are placed inside quoted SQL
        // literals.
        if (m_nTypes[i] < 3)
          sText = sText.Replace("'", "''");

        decimal nNumber;
        // A numeric entry that doesn't parse as a plain signed decimal is quoted so it is compared
        // as a string literal.
        if (m_nTypes[i] == 1 && !decimal.TryParse(sText, NumberStyles.AllowLeadingSign | NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, out nNumber))
          sText = "'" + sText + "'";

        switch(m_nTypes[i])
        {
          case 0: //Date
            // Date input is chosen by shape. "yyyy" and "yyyy/mm" compare the leading 4 or 7
            // characters of the column in style 111 (yyyy/mm/dd). "yyyy-yyyy" gives a year range.
            if (sText.Length == 4) //Year only
            { 
              sText = "'" + sText + "'";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 4)" + sEq + sText;
            }
            else if (sText.Length == 7) //Year and month
            {
              sText = "'" + sText + "'";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 7)" + sEq + sText;
            }
            else if (sText.Length == 9 && sText[4]=='-') // yyyy-yyyy - period by years
            {
              string ss1 = "'" + sText.Substring(0, 4) + "'";
              string ss2 = "'" + sText.Substring(5, 4) + "'";
              sFilter += "(";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 4) >= " + ss1;
              sFilter += " and ";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 4) <= " + ss2;
              sFilter += ")";
            }
            else if (sText.Length == 10 && sText[4] == '/' && sText[7] == '-') // yyyy/lm-yyyy/uu - period by years + month
            {
              string ss1 = "'" + sText.Substring(0, 7) + "'";
              string ss2 = "'" + sText.Substring(0, 5) + sText.Substring(8, 2) +"'";
              sFilter += "(";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 7) >= " + ss1;
              sFilter += " and ";
              sFilter = sFilter + "LEFT(CONVERT(VARCHAR, " + sCol + @", 111), 7) <= " + ss2;
              sFilter += ")";
            }
            else if (sText.Length == 21 && sText[10] == '-') //dd-mm-yyyy - period by years
            {
              string ss1 = "'" + sText.Substring(0, 10) + "'";
              string ss2 = "'" + sText.Substring(11, 10) + "'";
              sFilter += "(";
              sFilter = sFilter + "CONVERT(VARCHAR, " + sCol + @", 111) >= " + ss1;
              sFilter += " and ";
              sFilter = sFilter + "CONVERT(VARCHAR, " + sCol + @", 111) <= " + ss2;
              sFilter += ")";
            }
            else //Full date
            { 
              // Any other input is parsed as one date and rewritten as yyyy/mm/dd, so it matches
              // SQL Server style 111 or the Oracle to_char form.
              DateTime dt = (DateTime)GLOBAL.MyParseDate(sText);
              sText = String.Format("{0:0000}/{1:00}/{2:00}", dt.Year, dt.Month, dt.Day);

              if (GLOBAL.m_bOracle)
              { 
                sText = "to_date('" + sText + @"', " + Resources.Resource.DateFormatStandard + ")";
                sFilter = sFilter + "to_char(" + sCol + ", " + Resources.Resource.DateFormatStandard + ")" + sEq + sText;
              }
              else
              { 
                sText = "CONVERT(VARCHAR, '" + sText + @"', 111)";
                sFilter = sFilter + "CONVERT(VARCHAR, " + sCol + @", 111)" + sEq + sText;
              }
            }
                  
            break;
          case 1: //Numberic
          case 5: //OrgUnit
          case 8: //Creator
          case 9: //Operator
            sFilter = sFilter + sCol + sEq + sText;

            break;
          case 2: //Text
            sFilter = sFilter + sCol + (bLike ? sLk : sEq) + "'" + sText + "'";

            break;
          case 3: //Item
          case 4: //Role
            // Item and role terms compare the ID column named from the column minus its first
            // character, the same name the drop-down bound as its value field.
            sCol = sCol.Substring(1).ToUpper() + "_ID";

            sFilter = sFilter + sCol + sEq + sText;
            
            break;
          case 6: //Confirmation 0 = To approve
            // For confirmation the stored column is a table name; it selects the entity-type key
            // and the ID column, and the subquery matches confirmations whose low three flag bits
            // equal the chosen status.
            string sTable = sCol;
            int key =0;
            if (sTable.CompareTo("TTicket") == 0) { key = 1; };
            if (sTable.CompareTo("TJob") == 0) { key = 4; };
            if (sTable.CompareTo("TOrder") == 0) { key = 131072; };
            sCol = sCol.Substring(1).ToUpper() + "_ID"; // => _entitiy_id 
            sFilter = sFilter + " " + sCol + " in (select CONFIRM_ENTITY_ID from TConfirm, TConfirmDef, " + sTable + " where CONFIRM_ENTITY_ID = " + sCol +
              " and CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITYTYPE_FLAG = " + key + " and (CONFIRM_FLAGS & 7) = " + sText + ")";
            break;
          case 7: //Checkbox
            // The column text itself is the condition, for a ticked box.
            sFilter = sFilter + " " + sCol;

            break;
        }
      }
    }

    // The closing bracket is added only when a term was written; otherwise Session holds empty
    // strings, so no where clause is applied.
    if (bFilter)
    {
      sFilter = sFilter + " ) ";
      Session[m_sFilterName] = sFilter;
      Session[m_sFilterName + "_Label"] = sHead;
    }
    else
    {
      Session[m_sFilterName] = "";
      Session[m_sFilterName + "_Label"] = "";
    }

    // Settings are written only for roles holding the filter-save right; without it the filter
    // still applies for this session but Filter returns false.
    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)SECURITY_ROLES.ROLE_FILTER_SAVE, 0, 8))
      bRun = SaveFilter(m_sFilterName, ref listColumns, ref listValues, GLOBAL.GetObjectInt(Context.Session["UserID"]));

    // Refreshes the summary label from the Session value just set.
    UpdateValue();

    return bRun;
  }

  /// <summary>
  /// Replaces every stored setting of this user whose name starts with the filter name by the given
  /// name/value pairs, returning true only when all were written. A user ID of zero or less returns
  /// false at once.
  /// </summary>
  public static bool SaveFilter(string sFilterName, ref ArrayList listColumns, ref ArrayList listValues, int nUserID)
  {
    bool bRun = false;

    int nOrgUnit = GLOBAL.GetCurrentOrgUnit();

    if (nUserID > 0)
      GLOBAL.SqlExecute("delete from TUserSettings where USERSETTINGS_NAME like '" + sFilterName + "%' and USERSETTINGS_USER_ID = " + nUserID);
    else
      return bRun;

    // One connection is opened and shared by all SaveItem calls in the loop.
    OleDbConnection oledb = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
    try
    {
      oledb.Open();

      int i;

      for (i = 0; i < listColumns.Count; i++)
      {
        string sCol = GLOBAL.GetObjectString(listColumns[i]);
        string sVal = GLOBAL.GetObjectString(listValues[i]);

        if (nUserID > 0)
          UserSettings.SaveItem(oledb, sCol, sVal, 0, nUserID);
        else
          CSettings.SaveItem(oledb, sCol, sVal, 0, nOrgUnit);
      }

      bRun = true;
    }
    catch (Exception ev)
    {
      // Any exception while saving leaves bRun false, so the caller doesn't collapse the panel.
      string sMessage = ev.Message;
    }

    // Closes the connection whether or not the loop finished.
    if (oledb.State == ConnectionState.Open)
      oledb.Close();

    return bRun;
  }

  protected void UpdateValue()
  {
    // Shows the readable summary Filter built, such as "Name:value; ", or nothing when no filter
    // is set.
    LabelValue.Text = GLOBAL.GetObjectString(Session[m_sFilterName + "_Label"]);
  }
}
