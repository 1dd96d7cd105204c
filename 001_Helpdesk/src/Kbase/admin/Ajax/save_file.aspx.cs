/*
 * Receives one uploaded file from the form field myfile and stores it under a per-month folder in
 * the application's uploads directory with a new GUID name. It then writes that stored file's
 * virtual path back as the whole response body.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Kbase.admin.Ajax
{
    public partial class save_file : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            //接收文件
            System.Web.HttpPostedFile imgFile = Request.Files["myfile"];

            // One folder per calendar month, named with the yyyy-MM format, so every upload from
            // the same month lands together.
            string path = AppHelper.GetAppPath() + "uploads/" + DateTime.Now.ToString("yyyy-MM") + "/";

            string serverpath = System.Web.HttpContext.Current.Server.MapPath(path) ;

            if (!System.IO.Directory.Exists(serverpath))
            {
                System.IO.Directory.CreateDirectory(serverpath);
            }

            string filename = imgFile.FileName;

            string extension = System.IO.Path.GetExtension(filename);
            // The lowercased extension, including its leading dot, must occur within the allow_ext
            // value read from the XML config. If it doesn't, the request ends with an empty
            // response and nothing is saved.
            if (!Helper.ReadConfigValue(Helper.ReadConfigXml("~/app_data/allow_ext.xml"), "allow_ext").ToString().Contains(extension.ToLower()))
            {
                return;
            }

            // Only the extension of the uploaded name survives; the GUID keeps stored names apart
            // within a month folder.
            string newfilename = System.Guid.NewGuid().ToString() + extension;

            imgFile.SaveAs(serverpath + newfilename);

            Response.Write(path + newfilename);
        }
    }

}
