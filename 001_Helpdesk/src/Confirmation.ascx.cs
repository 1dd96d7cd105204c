/*
 * A user control that works out an entity type from the hosting page's runtime type name and
 * passes it to a grid's data source. On order pages it also builds a Word document from a
 * template, replacing %KEY% placeholders with the order's fields, two usernames and the rows from
 * the order's confirmations. Page_Load sets nEntityTypeID on every request before any click
 * handler reads it. The click handler drives Word through Word_Replace, saves a copy named after
 * the order ID and closes Word on both the success and failure paths, then reports the outcome in
 * LabelSavedFile.
 */
using System;
using System.Data.OleDb;
using System.Data;
using System.Web.Security;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Configuration;
using System.Reflection;
using Microsoft.Office.Interop.Word;

public partial class Confirmation : System.Web.UI.UserControl
{
	/// <summary>
	/// A plain field, so it is recomputed in every Page_Load; it stays at its default 0 when the
	/// page name matches none of the six checks.
	/// </summary>
	private int nEntityTypeID;

    protected void Page_Load(object sender, EventArgs e)
    {
        // The protocol button is offered only when GLOBAL.m_bEvlelix is set; the document is
        // generated only for order pages.
        if (GLOBAL.m_bEvlelix) Button_Protocol.Visible = true;

        // ASP.NET compiles .aspx pages into classes named like "orderpage_aspx", so the runtime
        // type name identifies the page hosting this control.
        string sPage = this.Page.GetType().Name;

        if (sPage == "customerpage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_CUSTOMER;
        if (sPage == "ticketpage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_TICKET;
        if (sPage == "jobpage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_JOB;
        if (sPage == "orderpage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_ORDER;
        if (sPage == "userpage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_USER;
        if (sPage == "teampage_aspx") nEntityTypeID = (int)GLOBAL.ENTITY_TYPE.ENT_TEAM;

        // Runs only on first load, while nEntityTypeID above is computed on every request because
        // the click handler reads it on postback.
        if (!IsPostBack)
        {
            GLOBAL.MakeColumnsUpper(GridView1);
            ObjectDataSource1.SelectParameters.Add(new Parameter("nEntityTypeID", System.TypeCode.Int32, nEntityTypeID.ToString()));
        }
    }

    protected void Button_Protocol_Click(object sender, EventArgs e)
    {
        // The parsed ID is used both in the order query and in the saved file name.
        int nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);

        if (nEntityTypeID == (int)GLOBAL.ENTITY_TYPE.ENT_ORDER)
        {
            // Created outside the try so the state check after the finally can see it; it is
            // opened only later, so an early failure leaves it closed.
            OleDbConnection oConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            // Starts as null so the finally block can tell whether Word and the document were
            // actually created.
            ApplicationClass oWordApp = null;
            Microsoft.Office.Interop.Word.Document oWordDoc = null;

            try
            {
                object sDocPath = ConfigurationManager.AppSettings["Evlelix_DocTemplateFile"];
                // Word interop takes optional arguments by ref as objects, so flags and
                // Missing.Value are boxed into locals.
                object oFalse = false;
                object oTrue = true;
                object oMissing = System.Reflection.Missing.Value;

                oWordApp = new ApplicationClass();
                // The third positional argument is ReadOnly (false) and the twelfth is Visible
                // (true); the rest keep Word's defaults.
                oWordDoc = oWordApp.Documents.Open(
                    ref sDocPath,
                    ref oMissing,
                    ref oFalse,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing,
                    ref oTrue,
                    ref oMissing,
                    ref oMissing,
                    ref oMissing);

                oWordDoc.Activate();

                oConnection.Open();

                string sSelect = "select * from TOrder where ORDER_ID = " + nID.ToString();

                OleDbCommand command = new OleDbCommand(sSelect, oConnection);
                OleDbDataReader reader = command.ExecuteReader();

                string sOrderDate, sOrderDateShipped;
                string sOrderNumber;
                string sOrderSubject;
                string sOrderSupplier;
                string sOrderQuantity;
                string sOrderPrice;

                // Only the first row is used; with no row, the template is saved with its
                // placeholders untouched.
                if (reader.Read())
                {
                    sOrderDate = GLOBAL.GetObjectDate(reader["ORDER_DATE"]);
                    sOrderDateShipped = GLOBAL.GetObjectDate(reader["ORDER_DATESHIPPED"]);
                    sOrderNumber = Convert.ToString(reader["ORDER_NUMBER"]);
                    sOrderSubject = Convert.ToString(reader["ORDER_SUBJECT"]);
                    sOrderSupplier = Convert.ToString(reader["ORDER_SUPPLIER"]);
                    sOrderQuantity = Convert.ToString(reader["ORDER_QUANTITY"]);
                    sOrderPrice = Convert.ToString(reader["ORDER_PRICE"]);

                    Word_Replace(oWordApp, oWordDoc, "%ORDER_DATE%", sOrderDate);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_DATESHIPPED%", sOrderDateShipped);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_NUMBER%", sOrderNumber);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_SUBJECT%", sOrderSubject);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_SUPPLIER%", sOrderSupplier);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_QUANTITY%", sOrderQuantity);
                    Word_Replace(oWordApp, oWordDoc, "%ORDER_PRICE%", sOrderPrice);

                    string sOrderBody = "";

                    object oOrderBody = reader["ORDER_BODY"];

                    // ORDER_BODY is read as a byte array, decoded with the system default code
                    // page, then passed through ParseHtml before insertion.
                    if (!GLOBAL.IsNull2(oOrderBody))
                    {
                        sOrderBody = GLOBAL.ParseHtml(System.Text.Encoding.Default.GetString((byte[])oOrderBody));
                    }

                    Word_Replace(oWordApp, oWordDoc, "%ORDER_BODY%", sOrderBody);

                    int nEntity_ID = GLOBAL.GetObjectInt(reader["ORDER_USER_ID"]);
                    // Username lookups go through GLOBAL.SqlGetString rather than this open
                    // connection and reader.
                    string sUsername = GLOBAL.SqlGetString("select USER_USERNAME from TUser where USER_ID = " + nEntity_ID.ToString());

                    Word_Replace(oWordApp, oWordDoc, "%USER_USERNAME%", sUsername);

                    int nAdmin_ID = GLOBAL.GetObjectInt(reader["ORDER_ADMIN_ID"]);
                    string sAdmin_Username = GLOBAL.SqlGetString("select USER_USERNAME from TUser where USER_ID = " + nAdmin_ID.ToString());

                    Word_Replace(oWordApp, oWordDoc, "%ADMIN_USERNAME%", sAdmin_Username);

                    // Numbers the confirmation placeholders from 1 in the order the dataset
                    // returns its rows.
                    int nConfirmIndex = 1;
                    DataSet dataset = GLOBAL.GetConfirmation(nID, nEntityTypeID);

                    foreach (DataRow row in dataset.Tables[0].Rows)
                    {
                        string sConfirmKey = "%CONFIRM" + nConfirmIndex.ToString() + "_DATE%";

                        Word_Replace(oWordApp, oWordDoc, sConfirmKey, row["CONFIRM_DATE"].ToString());

                        sConfirmKey = "%CONFIRM" + nConfirmIndex.ToString() + "_USERNAME%";

                        Word_Replace(oWordApp, oWordDoc, sConfirmKey, row["USER_USERNAME"].ToString());

                        nConfirmIndex++;
                    }

                    // After the loop the index equals the row count plus one. With one row it is
                    // 2, so CONFIRM2 is blanked, then 3, so CONFIRM3 is blanked too. With zero
                    // rows neither block runs and the CONFIRM1 keys stay in the text. With three
                    // or more rows nothing is blanked.
                    if (nConfirmIndex == 2)
                    {
                        Word_Replace(oWordApp, oWordDoc, "%CONFIRM" + nConfirmIndex.ToString() + "_DATE%", "");
                        Word_Replace(oWordApp, oWordDoc, "%CONFIRM" + nConfirmIndex.ToString() + "_USERNAME%", "");
                        nConfirmIndex++;
                    }

                    if (nConfirmIndex == 3)
                    {
                        Word_Replace(oWordApp, oWordDoc, "%CONFIRM" + nConfirmIndex.ToString() + "_DATE%", "");
                        Word_Replace(oWordApp, oWordDoc, "%CONFIRM" + nConfirmIndex.ToString() + "_USERNAME%", "");
                    }
                }

				// Reached only when no exception occurred; an exception skips this close.
				reader.Close();

                // SaveAs has already written the filled copy, so closing without saving leaves the
                // opened template file as it was.
                object oSaveOption = WdSaveOptions.wdDoNotSaveChanges;
                // The setting and the ID are joined without a separator. For example, ID 42 gives
                // the setting value followed by "42.doc", so the setting must end with its own
                // path separator.
                object sSavePath = ConfigurationManager.AppSettings["Evlelix_DocSavePath"] + nID.ToString() + ".doc";

                oWordDoc.SaveAs(ref sSavePath, ref oMissing, ref oMissing, ref oMissing,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing);

                oWordDoc.Close(ref oSaveOption, ref oMissing, ref oMissing);
                // Clearing the references stops the finally block from closing or quitting a
                // second time.
                oWordDoc = null;
                ((Microsoft.Office.Interop.Word._Application)oWordApp).Quit(ref oMissing, ref oMissing, ref oMissing);
                oWordApp = null;

                LabelSavedFile.Visible = true;
                LabelSavedFile.Text = "Byl vygenerován a uložen dokument: " + sSavePath.ToString();
            }
            catch (Exception ex)
            {
                LabelSavedFile.Visible = true;
                LabelSavedFile.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                GLOBAL.LogMsg(LabelSavedFile.Text);
            }                       
            finally
            {
                // Each cleanup step has its own try, so a failing Close still lets Quit run; the
                // errors are only logged.
                object oNoSave = WdSaveOptions.wdDoNotSaveChanges;
                object oNone = System.Reflection.Missing.Value;
                try
                {
                    if (oWordDoc != null) oWordDoc.Close(ref oNoSave, ref oNone, ref oNone);
                }
                catch (Exception exClose)
                {
                    GLOBAL.LogMsg(exClose.Message);
                }
                try
                {
                    if (oWordApp != null) ((Microsoft.Office.Interop.Word._Application)oWordApp).Quit(ref oNoSave, ref oNone, ref oNone);
                }
                catch (Exception exQuit)
                {
                    GLOBAL.LogMsg(exQuit.Message);
                }
            }

            // Reached after both paths because the catch block handles every exception.
            if (oConnection.State == ConnectionState.Open)
            {
                oConnection.Close();
            }
        }
    }

    /// <summary>
    /// Walks each story range the document reports, such as the main text and headers, and runs one
    /// find-and-replace in each. wdReplaceOne replaces only the first match per story, so a
    /// placeholder repeated within the same story keeps its later copies. wdFindContinue lets the
    /// search wrap around within that range.
    /// </summary>
    protected void Word_Replace(ApplicationClass oWordApp, Microsoft.Office.Interop.Word.Document oWordDoc, string findText, 
        string replaceText)
    {
        object oMissing = System.Reflection.Missing.Value;

        foreach (Range wordRange in oWordDoc.StoryRanges)
        {
            wordRange.Find.Text = findText;
            wordRange.Find.Replacement.Text = replaceText;
            wordRange.Find.Wrap = WdFindWrap.wdFindContinue;

            object oReplace = WdReplace.wdReplaceOne;

            // The eleventh positional argument is Replace; the search text and replacement come
            // from the Find properties set above.
            wordRange.Find.Execute(ref oMissing,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing, ref oMissing,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing, ref oReplace,
                                ref oMissing, ref oMissing, ref oMissing, ref oMissing);
        }
    }
}
