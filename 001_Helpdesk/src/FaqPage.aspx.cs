/*
 * Loads one TFaq record into an edit form, or prefills a new one from a ticket's body and its
 * resolution, then writes the form back as an insert or an update. Page_Load reads the ID and
 * CreateFromTicketID query values into fields on every request, postbacks included, so
 * Button_Save_Click and Rating_Changed see the same record ID. On first load the category and type
 * lists are bound before stored values are selected in them. Saving checks role access again and
 * redirects to the list page only when the write succeeded.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Security.Cryptography;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class FaqPage : BasePage
{
  /// <summary>
  /// Set in Page_Load on every request; zero sends Button_Save_Click down the insert path.
  /// </summary>
  int nID;
  /// <summary>
  /// When positive on first load, the editors are prefilled from that ticket instead of from TFaq.
  /// </summary>
  int nCreateFromTicketID;

  protected void Page_Load(object sender, EventArgs e)
  {
    if (!User.Identity.IsAuthenticated)
      Response.Redirect("LoginPage.aspx");

    // Differs from the save check only in its last argument; users failing it are sent to
    // Default.aspx.
    if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 21, 0, 1))
      Response.Redirect("Default.aspx");

    nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);
    nCreateFromTicketID = GLOBAL.GetObjectInt(Request.QueryString["CreateFromTicketID"]);

    // Binding and loading run once, because on postbacks the controls keep their posted values and
    // rebinding would overwrite the user's edits.
    if (!IsPostBack)
    {
      // The number box is editable only when the AutoNumbering setting equals 2.
      Number.Enabled = (CSettings.GetNumber("AutoNumbering") == 2) ? true : false;
      LabelNumber.Enabled = Number.Enabled;

      Label Title = (Label)ListHeader1.FindControl("Title");

      Title.Text = Resources.Resource.FAQ;

      Active.Checked = true;

      // Without the access that saving needs, the save button is hidden and both editors get a
      // collapsed Basic toolbar.
      if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 21, 0, 8))
      {
        Button_Save.Visible = false;

        ProblemDesc.ToolbarSet = "Basic";
        ProblemDesc.ToolbarStartExpanded = false;
        ResolutionDesc.ToolbarSet = "Basic";
        ResolutionDesc.ToolbarStartExpanded = false;
      }

      CategoryList.DataValueField = "ITEMCATEGORY_ID";
      CategoryList.DataTextField = "ITEMCATEGORY_NAME";
      CategoryList.DataSource = GLOBAL.GetCategoryList(64);
      CategoryList.DataBind();

      // HasItems runs before the blank entry is inserted, so it sees only the bound rows.
      GLOBAL.HasItems(LabelCategoryList, CategoryList);

      // A blank first entry with value 0 stands for no category, and saving passes that 0 through
      // GetObjectInt.
      CategoryList.Items.Insert(0, "");
      CategoryList.Items[0].Value = "0";

      TypeList.DataValueField = "ITEMTYPE_ID";
      TypeList.DataTextField = "ITEMTYPE_NAME";
      TypeList.DataSource = GLOBAL.GetTypeList(64);
      TypeList.DataBind();

      GLOBAL.HasItems(LabelTypeList, TypeList);

      TypeList.Items.Insert(0, "");
      TypeList.Items[0].Value = "0";

      // With neither ID, the form stays empty and rating is disabled, since there is no stored
      // record to rate.
      if (nID > 0 || nCreateFromTicketID > 0)
      {
        OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
          myConnection.Open();

          // Ticket prefill wins when both query values are set.
          if (nCreateFromTicketID > 0)
          {
            OleDbCommand myCommand = new OleDbCommand("select * from TTicket where TICKET_ID = " + nCreateFromTicketID.ToString(), myConnection);

            OleDbDataReader dr = myCommand.ExecuteReader();

            // Only the first matching row is used; with no ticket row the problem editor stays
            // empty and no warning is shown.
            if (dr.Read())
              ProblemDesc.Value = GLOBAL.GetObjectDataText(dr["TICKET_BODY"]);

            dr.Close();

            myCommand = new OleDbCommand("select * from TResolution where RESOLUTION_TICKET_ID = " + nCreateFromTicketID.ToString(), myConnection);

            dr = myCommand.ExecuteReader();

            // Only the first resolution row the reader returns is used, even if the ticket has
            // several.
            if (dr.Read())
              ResolutionDesc.Value = GLOBAL.GetObjectDataText(dr["RESOLUTION_BODY"]);

            dr.Close();
          }
          else
          {
            //get rating
            Rating.CurrentRating = GLOBAL.SqlGetNumber("select RATING_VALUE from TRating where RATING_ENTITYTYPE_FLAG = " + 64 + " and RATING_USER_ID = " + Session["UserID"].ToString() + " and RATING_ENTITY_ID = " + nID.ToString());

            OleDbCommand myCommand = new OleDbCommand("select * from TFaq where FAQ_ID = " + nID.ToString(), myConnection);

            OleDbDataReader dr = myCommand.ExecuteReader();

            if (dr.Read())
            {
              // Any nonzero stored flag checks Active; saving writes it back as 1 or 0.
              Active.Checked = Convert.ToBoolean(dr["FAQ_FLAGS"]);
              Number.Text = Convert.ToString(dr["FAQ_NUMBER"]);
              Symptoms.Text = Convert.ToString(dr["FAQ_SYMPTOMS"]);
              Keywords.Text = Convert.ToString(dr["FAQ_KEYWORDS"]);
              MoreInformation.Text = Convert.ToString(dr["FAQ_MOREINFORMATION"]);

              // Both descriptions are stored as bytes in the system default encoding, the same
              // encoding Button_Save_Click uses to write them, so text round-trips unchanged.
              Object oFaqProblemDesc = dr["FAQ_PROBLEMDESC"];
              if (!GLOBAL.IsNull2(oFaqProblemDesc))
                ProblemDesc.Value = System.Text.Encoding.Default.GetString((byte[])oFaqProblemDesc);

              Object oFaqResolutionDesc = dr["FAQ_RESOLUTIONDESC"];
              if (!GLOBAL.IsNull2(oFaqResolutionDesc))
                ResolutionDesc.Value = System.Text.Encoding.Default.GetString((byte[])oFaqResolutionDesc);

              // Selecting works here only because both lists were bound above.
              GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(dr["FAQ_CATEGORY_ID"]));
              GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(dr["FAQ_TYPE_ID"]));
            }
            else
            {
              // A missing row leaves the form defaults in place, with Active still checked.
              Label1.Visible = true;
              Label1.Text = Resources.Resource.Warning_RecordNotFound;
            }

            dr.Close();
          }
        }
        catch (Exception ex)
        {
          // Read failures are shown and logged; fields filled before the failure keep their
          // values.
          Label1.Visible = true;
          Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
          GLOBAL.LogMsg(Label1.Text);
        }

        // Placed after the catch so the connection is closed whether or not reading failed.
        if (myConnection.State == ConnectionState.Open)
          myConnection.Close();
      }
      else
      {
        Rating.Enabled = false;
      }
    }
  }

  protected void Button_Save_Click(object sender, EventArgs e)
  {
    // Repeats the save access check, because hiding the button does not stop a posted click event
    // from reaching this handler.
    if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 21, 0, 8))
      return;

    bool bOk = false;
    bool bInsert = false;

    int nFaqNumber = 0;

    OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

    try
    {
      myConnection.Open();

      OleDbCommand myCommand = null;

      if (nID == 0)
      {
        bInsert = true;

        // For inserts, the number comes from GetAutoNumber, given the current org unit and the
        // typed text.
        nFaqNumber = GLOBAL.GetAutoNumber("TFaq", GLOBAL.GetCurrentOrgUnit(), nID, Number.Text);

        myCommand = new OleDbCommand("insert into TFaq " +
                                     "(FAQ_NUMBER, FAQ_SYMPTOMS, FAQ_PROBLEMDESC, FAQ_RESOLUTIONDESC, FAQ_KEYWORDS, FAQ_MOREINFORMATION, FAQ_TYPE_ID, FAQ_CATEGORY_ID, FAQ_ORGUNIT_ID, FAQ_FLAGS) values" +
                                     "(?,?,?,?,?,?,?,?,?,?)", myConnection);
      }
      else
      {
        myCommand = new OleDbCommand("update TFaq set " +
                                     "FAQ_NUMBER=?, FAQ_SYMPTOMS=?, FAQ_PROBLEMDESC=?, FAQ_RESOLUTIONDESC=?, FAQ_KEYWORDS=?, FAQ_MOREINFORMATION=?, FAQ_TYPE_ID=?, FAQ_CATEGORY_ID=?, FAQ_ORGUNIT_ID=?, FAQ_FLAGS=? where FAQ_ID = " + nID.ToString(), myConnection);

        // For updates, the typed number goes through GetObjectInt and is written back as that
        // int's string form.
        nFaqNumber = GLOBAL.GetObjectInt(Number.Text);
      }

      // OleDb binds ? placeholders by position, not by name, so these Add calls must stay in the
      // column order of the SQL text above.
      myCommand.Parameters.Add("FAQ_NUMBER", OleDbType.VarChar, 64).Value = nFaqNumber.ToString();
      myCommand.Parameters.Add("FAQ_SYMPTOMS", OleDbType.VarChar, 256).Value = Symptoms.Text;

      // The size is the encoded byte count, so the whole text fits; ten ASCII characters give size
      // 10.
      OleDbParameter p = new OleDbParameter("@FAQ_PROBLEMDESC", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(ProblemDesc.Value));
      p.Value = System.Text.Encoding.Default.GetBytes(ProblemDesc.Value);
      myCommand.Parameters.Add(p);

      p = new OleDbParameter("@FAQ_RESOLUTIONDESC", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(ResolutionDesc.Value));
      p.Value = System.Text.Encoding.Default.GetBytes(ResolutionDesc.Value);
      myCommand.Parameters.Add(p);

      myCommand.Parameters.Add("FAQ_KEYWORDS", OleDbType.VarChar, 256).Value = Keywords.Text;
      myCommand.Parameters.Add("FAQ_MOREINFORMATION", OleDbType.VarChar, 256).Value = MoreInformation.Text;
      myCommand.Parameters.Add("FAQ_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
      myCommand.Parameters.Add("FAQ_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
      myCommand.Parameters.Add("FAQ_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
      myCommand.Parameters.Add("FAQ_FLAGS", OleDbType.Integer).Value = Active.Checked ? 1 : 0;
      myCommand.ExecuteNonQuery();

      bOk = true;
    }
    catch (Exception ex)
    {
      Label1.Visible = true;
      Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
      GLOBAL.LogMsg(Label1.Text);
    }

    // The new ID is read on the same connection after a successful insert, and only then are
    // pending attachments saved against it.
    if (bInsert && bOk)
    {
      nID = GLOBAL.GetLastInsertedItemID(myConnection, "TFaq");

      Attachments.SaveNewAttachments(64, nID);
    }

    if (myConnection.State == ConnectionState.Open)
      myConnection.Close();

    // On failure the page stays put, with the error in Label1 and the user's input still in the
    // form.
    if (bOk)
      Response.Redirect("FaqList.aspx");
  }

  protected void Rating_Changed(Object sender, AjaxControlToolkit.RatingEventArgs e)
  {
    // Uses the nID that Page_Load set on this postback; a non-empty message returned by
    // RatingChanged is shown and logged.
    string sErrorMsg = GLOBAL.RatingChanged(64, nID, GLOBAL.GetObjectInt(Session["UserID"]), Rating.CurrentRating);

    if (sErrorMsg.Length > 0)
    {
      Label1.Visible = true;
      Label1.Text = sErrorMsg;
      GLOBAL.LogMsg(Label1.Text);
    }
  }
}
