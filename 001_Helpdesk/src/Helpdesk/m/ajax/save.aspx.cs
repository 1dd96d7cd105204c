/*
 * Handles an AJAX image upload sent as a data URL in the base64 field. The part after the comma is
 * decoded and written to a new GUID-named .jpg under uploads/ and the current year-month folder.
 * The response is an img tag with class att_img pointing at that file. Input without a comma gets
 * an empty response.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using helpdesk.BLL;


namespace helpdesk.m.ajax
{
    public partial class save : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            //ajax调用
            //base64 文件
            string imgdata = Request["base64"] ?? "";
            //获取图片保存完后，返回路径
            if (imgdata.Contains(","))
            {
                // Keeps the payload after the data-URL header, e.g. "data:image/png;base64,AAAA"
                // yields "AAAA".
                imgdata = imgdata.Split(',')[1];
                string st = processImg(imgdata);
                //image保存
                Response.Write(st);
            }
            else
                Response.Write("");
        }


        public string processImg(string imgdata)
        {
            StringBuilder sbr = new StringBuilder();
            //字符串拼接
            string path = AppHelper.GetAppPath() + "uploads/" + System.DateTime.Now.ToString("yyyy-MM") + "/";
            // The monthly folder is created on first use, so each month's uploads land in their
            // own directory.
            string fullPath = System.Web.HttpContext.Current.Server.MapPath(path);
            if (!Directory.Exists(fullPath))
                Directory.CreateDirectory(fullPath);

            string perimagedata = imgdata;

            // FromBase64String throws a FormatException on malformed input, which ends the request
            // with an error.
            byte[] bytes2 = Convert.FromBase64String(perimagedata);

            // Every file gets a fresh GUID name and a .jpg extension, whatever the decoded image
            // format is.
            string rename = Guid.NewGuid().ToString() + ".jpg";
            string domainpath = path + rename;
            using (FileStream fs = new FileStream(Server.MapPath(domainpath), FileMode.OpenOrCreate))
            {
                fs.Write(bytes2, 0, bytes2.Length);
                fs.Flush();
            }
            return "<img class=att_img src='" + domainpath + "' >";
        }
    }
}
