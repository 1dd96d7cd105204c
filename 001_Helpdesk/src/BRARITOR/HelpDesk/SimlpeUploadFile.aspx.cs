/*
 * Handles one file upload from a page opened inside a parent window, and reports the result by
 * calling scripts in that parent. The file is rejected if its extension is not in the allow_ext
 * value of the XML config. Otherwise AppHelper.SaveFile stores it and returns a URL. With the
 * query value t=customlist, the parent's AddAttach function gets the file details. In all other
 * cases an image or link is inserted into the parent's TinyMCE editor. The parent's layer dialogs
 * are closed in both cases.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;

namespace BRARITOR.HelpDesk
{
    public partial class SimlpeUploadFile : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            if (!f.HasFile)
            {
                Helper.Result(this, "请选择文件");
                return;
            }

            string filename = System.IO.Path.GetFileName(f.PostedFile.FileName);
            // The extension is lowercased and keeps its leading dot, for example ".pdf". The check
            // below looks for it as text inside the configured string.
            string extension = System.IO.Path.GetExtension(f.FileName).ToLower();
            string allowTxt = Helper.ReadConfigValue(Helper.ReadConfigXml("~/app_data/allow_ext.xml"), "allow_ext").ToString();


            if (!allowTxt.Contains(extension))
            {
                Helper.Result(this, "禁止上传" + extension + "类型的文件");
                return;
            }



            string url = AppHelper.SaveFile(f);


            string html = "";
            string script = "";

            if (Request.QueryString["t"] == "customlist")
            {
                // Uses a timestamp accurate to the second, such as "240101093005", to build the
                // element id passed to AddAttach.
                string str = DateTime.Now.ToString("yyMMddHHmmss");
                string div = "div_" + str;
                string div_a = "a_" + str;
                string div_r = "r_" + str;

                string cid = Request.QueryString["cid"];
                // Every value is encoded as a JavaScript string literal because it is placed
                // inside quotes in the script.
                script = "parent.AddAttach('" + HttpUtility.JavaScriptStringEncode(cid) + "','" + HttpUtility.JavaScriptStringEncode(div) + "','" + HttpUtility.JavaScriptStringEncode(url) + "','" + HttpUtility.JavaScriptStringEncode(filename) + "'); parent.layer.closeAll();";
                this.Page.RegisterStartupScript("uploads", "<script>" + script + "</script>");

            }
            else
            {

                // t=img inserts a clickable image no wider than 700px. Any other value inserts a
                // plain link that uses the file name as its text.
                if (Request.QueryString["t"] == "img")
                {
                    html = @" <a target=_blank href=""" + HttpUtility.HtmlAttributeEncode(url) + @"""> <img src=" + HttpUtility.HtmlAttributeEncode(url) + " style=\"max-width:700px;\" /></a>";
                }
                else
                {
                    html = @" <a href=""" + HttpUtility.HtmlAttributeEncode(url) + @""">" + HttpUtility.HtmlEncode(filename) + "</a>";
                }
                // The HTML is encoded as a JavaScript string because it is passed as a quoted
                // argument to mceReplaceContent.
                script = "parent.tinyMCE.execCommand('mceReplaceContent',false,'" + HttpUtility.JavaScriptStringEncode(html) + "'   )  ; parent.layer.closeAll();";
                this.Page.RegisterStartupScript("uploads", "<script>" + script + "</script>");
            }
        }
    }
}
