/*
 * Keeps the callback script string for the markup and saves the trimmed note, one file per session
 * UID. Label1 shows "OK" once the note is written, or a warning when there is no text.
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

    CallBackScript = ClientScript.GetCallbackEventReference
    (
	    this,
	    "arg",
	    "ReadCallBack",
	    "context"
    );

    ScriptManager2.RegisterAsyncPostBackControl(Button_ShowReport);

    sCallBackFunctionInvocation = CallBackScript;
  }
  #endregion

  #region Accept Notes
  protected void Save_Click(object sender, EventArgs e)
  {
    string mFilePath;
    string mFile;
    // The path is the parent of the app root, then the BACKUP_FOLDER system parameter, then
    // WebScan; a null Session UID gives the name Notes_.rtf.
    mFilePath = Server.MapPath("..") + "\\" + GLOBAL.GetSystemParameters("BACKUP_FOLDER") + "\\WebScan\\";
    mFile = mFilePath + "Notes_" + Session["UID"] + ".rtf";

    // Does nothing if the folder already exists.
    Directory.CreateDirectory(mFilePath);

    if (Note.Text.Trim().Length > 0)
    {
      StreamWriter outFile;
      // CreateText replaces any earlier note for the same UID.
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
