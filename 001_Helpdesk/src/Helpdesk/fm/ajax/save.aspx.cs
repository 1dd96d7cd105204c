using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.IO;
using System.Text;
using DNHelper;
using System.Data.SqlClient;

namespace helpdesk.fm.ajax
{
    public class save : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            String imgdata = Request["base64"] ?? "";
            String fext = Request["ext"] ?? "";

            if (fext == ".svg")
            {
                string url = processSvg(imgdata);
                Response.Write(url);
            }

            else if (fext == ".webp" || fext == ".png" || fext == ".jpg" || fext == ".jpeg")
            {


                if (imgdata.Contains(","))
                {
                    imgdata = imgdata.Split(',')[1];
                    string url = processImg(imgdata, fext);
                    Response.Write(url);
                    return;

                }


            }
            else      // 上传了非图片
            {
                HttpPostedFile file = Request.Files["myfile"];            // Get the uploaded file-----

                String path = AppHelper.GetAppPath() + "uploads/" + DateTime.Now.ToString("yyyy-MM") + "/";
                string filepath = HttpContext.Current.Server.MapPath(path);
                if (!Directory.Exists(filepath))
                {
                    Directory.CreateDirectory(filepath);
                }

                string localfilename = file.FileName;//  获取文件名有路径   
                fext = Path.GetExtension(localfilename);

                string filename = Guid.NewGuid().ToString().Substring(0, 6) + fext; // Give the file a new filename.

                file.SaveAs(filepath + filename); // Save the file.



                Response.Write(path + filename);



            }


            Response.Write("");
        }


        public string processImg(string imgdata, string ext)
        {

            StringBuilder sb = new StringBuilder();

            string localpath;

    
                localpath = AppHelper.GetAppPath() + "uploads/" + DateTime.Now.ToString("yyyy-MM") + "/";
        

            String filepath = HttpContext.Current.Server.MapPath(localpath);
            if (!Directory.Exists(filepath))
            {
                Directory.CreateDirectory(filepath);
            }
            String _imgdata = imgdata;


            byte[] arr = Convert.FromBase64String(@_imgdata);

            string filename = Guid.NewGuid().ToString().Substring(0, 6) + ext;

            string fileUrl = localpath + filename;
            using (FileStream fs = new FileStream(Server.MapPath(fileUrl), FileMode.OpenOrCreate))
            {
                fs.Write(arr, 0, arr.Length);
                fs.Flush();
            }


            return fileUrl;
        }

        public string processSvg(string imgdata)
        {

            StringBuilder sb = new StringBuilder();

            string localpath;

            localpath = AppHelper.GetAppPath() + "uploads/" + DateTime.Now.ToString("yyyy-MM") + "/";


            String filepath = HttpContext.Current.Server.MapPath(localpath);
            if (!Directory.Exists(filepath))
            {
                Directory.CreateDirectory(filepath);
            }
            String _imgdata = imgdata;



            string filename = Guid.NewGuid().ToString().Substring(0, 6) + ".svg";

            string fileUrl = localpath + filename;

            File.WriteAllText(Server.MapPath(fileUrl), _imgdata);


            return fileUrl;
        }
    }
}
