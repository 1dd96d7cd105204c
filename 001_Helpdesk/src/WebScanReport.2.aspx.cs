/*
 * Stores client-callback script for the page markup and saves a user's trimmed note to an RTF file
 * for that session. Page_Load runs on every request, and Save_Click writes the note and shows the
 * outcome in Label1.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.IO;

public partial class AddIns_WebScan_WebScanReport : System.Web.UI.Page
{
  public string sCallBackFunctionInvocation;

  #region Page Load
  protected void Page_Load(object sender, EventArgs e)
  {
    String CallBackScript;

    // Gives the JavaScript call that sends arg to this page's callback handler and hands the reply
    // and context to the client function ReadCallBack.
    CallBackScript = ClientScript.GetCallbackEventReference
    (
	    this,
	    "arg",
	    "ReadCallBack",
	    "context"
    );

    // Makes clicks on Button_ShowReport go through the ScriptManager as an asynchronous postback.
    ScriptManager2.RegisterAsyncPostBackControl(Button_ShowReport);

    sCallBackFunctionInvocation = CallBackScript;
  }
  #endregion

  #region Save_Click
  protected void Save_Click(object sender, EventArgs e)
  {
    string mFilePath;
    string mFile;
    mFilePath = Server.MapPath("..") + "\\" + GLOBAL.GetSystemParameters("BACKUP_FOLDER") + "\\WebScan\\";
    mFile = mFilePath + "Notes_" + Session["UID"] + ".rtf";
    Directory.CreateDirectory(mFilePath);

    if (Note.Text.Trim().Length > 0)
    {
      StreamWriter outFile;
      outFile = File.CreateText(mFile);
      outFile.Write(Note.Text.Trim());
      outFile.Close();

      Label1.Visible = true;
      Label1.Text = "OK";
    }
    else
    {
      Label1.Visible = true;
      Label1.Text = "This Note is empty!";
    }
  }
  #endregion
}
