/*
 * Stores uploaded content under uploads/<year-month>/ inside the application path and writes the
 * stored path back to the client. Page_Load branches on ext. SVG text goes through SanitizeSvg
 * before processSvg writes it. Base64 data URLs for webp, png, jpg and jpeg are decoded by
 * processImg. Anything else is taken from the myfile upload, refused when its cleaned extension is
 * in blockedExts, and saved. Each saved file is named with the first six characters of a new GUID
 * plus its extension.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.IO;
using System.Text;
using DNHelper;
using System.Data.SqlClient;
using System.Xml;

namespace helpdesk.fm.ajax
{
    public class save : System.Web.UI.Page
    {
        /// <summary>
        /// Entries have no dot and are lowercase, because they are compared with the extension
        /// after its non-alphanumeric characters are stripped and it is lowercased.
        /// </summary>
        private static readonly string[] blockedExts = { "aspx", "asp", "ashx", "asmx", "axd", "asa", "asax", "ascx", "cdx", "cer", "config", "cshtml", "vbhtml", "master", "svc", "soap", "rem", "shtml", "shtm", "stm", "xamlx", "htr", "idc", "php", "jsp", "cs", "vb", "resx", "licx", "browser" };
        protected void Page_Load(object sender, EventArgs e)
        {
            // Missing values become empty strings, so a request without ext falls into the
            // file-upload branch.
            String imgdata = Request["base64"] ?? "";
            String fext = Request["ext"] ?? "";

            if (fext == ".svg")
            {
                string url = processSvg(imgdata);
                Response.Write(url);
            }

            else if (fext == ".webp" || fext == ".png" || fext == ".jpg" || fext == ".jpeg")
            {


                // Only data URLs containing a comma are handled; the part after the first comma is
                // the payload, e.g. "data:image/png;base64,AAAA" gives "AAAA". Without a comma,
                // nothing but the trailing empty string is written.
                if (imgdata.Contains(","))
                {
                    imgdata = imgdata.Split(',')[1];
                    string url = processImg(imgdata, fext);
                    Response.Write(url);
                    // Returning here skips the trailing Response.Write.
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
                // Only the letters and digits of the extension are kept, so "x.as;px" yields
                // "aspx", which is then refused.
                string cleanExt = new string(Path.GetExtension(localfilename).Where(char.IsLetterOrDigit).ToArray());
                if (blockedExts.Contains(cleanExt.ToLowerInvariant()))
                {
                    // A refused extension returns with an empty response and saves nothing.
                    return;
                }
                // A file with no extension is saved under the GUID part alone. The client's file
                // name is never reused; only its cleaned extension survives.
                fext = cleanExt.Length > 0 ? "." + cleanExt : "";

                string filename = Guid.NewGuid().ToString().Substring(0, 6) + fext; // Give the file a new filename.

                file.SaveAs(filepath + filename); // Save the file.



                Response.Write(path + filename);



            }


            Response.Write("");
        }


        /// <summary>
        /// Decodes the base64 payload, writes the bytes to a new file in the month folder, and
        /// returns the app-relative path.
        /// </summary>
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


            // Invalid base64 throws FormatException here, before the file is created.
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

        /// <summary>
        /// Returns "" when SanitizeSvg rejects the text; otherwise it writes the cleaned markup and
        /// returns its app-relative path. The month folder is created in either case.
        /// </summary>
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
            String _imgdata = SanitizeSvg(imgdata);
            if (_imgdata == null)
            {
                return "";
            }

            string filename = Guid.NewGuid().ToString().Substring(0, 6) + ".svg";

            string fileUrl = localpath + filename;

            File.WriteAllText(Server.MapPath(fileUrl), _imgdata);


            return fileUrl;
        }

        /// <summary>
        /// Parses the SVG with DTDs ignored and no resolver, so no external entity or DTD is
        /// fetched; text that is not well-formed XML yields null. It removes processing
        /// instructions and elements named in badTags. It also strips attributes whose name starts
        /// with "on" or whose squeezed, lowercased value contains script:, data:text,
        /// data:application or data:image/svg.
        /// </summary>
        private static string SanitizeSvg(string svg)
        {
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.DtdProcessing = DtdProcessing.Ignore;
            settings.XmlResolver = null;
            try
            {
                using (XmlReader reader = XmlReader.Create(new StringReader(svg), settings))
                {
                    doc.Load(reader);
                }
            }
            catch (XmlException)
            {
                return null;
            }
            // The node lists are copied with ToList, so removing nodes does not disturb the loop.
            foreach (XmlNode pi in doc.SelectNodes("//processing-instruction()").Cast<XmlNode>().ToList())
            {
                pi.ParentNode.RemoveChild(pi);
            }
            string[] badTags = { "script", "foreignobject", "iframe", "embed", "object", "handler", "listener" };
            foreach (XmlElement el in doc.SelectNodes("//*").Cast<XmlElement>().ToList())
            {
                if (badTags.Contains(el.LocalName.ToLowerInvariant()))
                {
                    // Removing an element also removes its subtree; descendants still in the
                    // copied list are visited, but only their detached copies change.
                    if (el.ParentNode != null) el.ParentNode.RemoveChild(el);
                    continue;
                }
                foreach (XmlAttribute at in el.Attributes.Cast<XmlAttribute>().ToList())
                {
                    // Whitespace and control characters are dropped before matching, so "Java
                    // Script:" becomes "javascript:" and matches "script:".
                    string av = new string(at.Value.Where(c => !char.IsWhiteSpace(c) && !char.IsControl(c)).ToArray()).ToLowerInvariant();
                    if (at.LocalName.ToLowerInvariant().StartsWith("on") || av.Contains("script:") || av.Contains("data:text") || av.Contains("data:application") || av.Contains("data:image/svg"))
                    {
                        el.Attributes.Remove(at);
                    }
                }
            }
            return doc.OuterXml;
        }
    }
}
