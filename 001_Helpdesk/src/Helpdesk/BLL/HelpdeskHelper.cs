/*
 * Static helpers shared by the helpdesk pages. They send a DataTable to the browser as a
 * tab-separated .xls download, copy remote images referenced in HTML into a monthly uploads
 * folder, fill a bhMover list with users, redirect to login, build absolute URLs, insert log rows,
 * check roles and join DataTables. Image copying runs from GetHtmlImageUrlList, which skips hosts
 * that IsInternalAddress flags and fetches each image through GetResponseStream using proxy
 * settings from an XML file.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Web;
using System.Web.UI.WebControls;
using System.Text.RegularExpressions;
using System.Data.SqlClient;
using Helpdesk.BLL;
using MoverControl;
using Helpdesk.Entity;

namespace Helpdesk.BLL
{
    public  class HelpdeskHelper
    {
     
       
       
        /// <summary>
        /// 导出为Excel 文件
        /// </summary>
        /// <param name="p_Table"></param>
        /// <param name="p_Response"></param>
        public static void ToExcelByDataTable(DataTable p_Table, HttpResponse p_Response, string p_Title)
        {
            // The output is a header line of column names, then one line per row with each value
            // followed by a tab, so a spreadsheet opens it as a grid; the content is plain text
            // under an .xls name.
            int rowNum = p_Table.Rows.Count;
            int columnNum = p_Table.Columns.Count;

            // Clearing and buffering first discards page output already queued, so the download
            // holds only the table text.
            p_Response.Clear();
            p_Response.Buffer = true;
            // The file name is the URL-path-encoded title plus .xls, so a title with spaces gets
            // %20 in place of each space.
            p_Response.AppendHeader("Content-Disposition", "attachment;filename="
                + HttpUtility.UrlPathEncode(p_Title) + ".xls");
            p_Response.ContentType = "application/ms-excel";
            // The charset header and the actual encoding are both GB2312, so they agree for
            // characters that encoding can represent.
            p_Response.Charset = "GB2312";
            p_Response.ContentEncoding = System.Text.Encoding.GetEncoding("GB2312");

            //Column Name
            for (int i = 0; i < columnNum; i++)
            {
                p_Response.Write(p_Table.Columns[i].ColumnName + "\t");
            }
            p_Response.Write("\n");

            //Every Row Value
            for (int i = 0; i <= rowNum - 1; i++)
            {
                string mystr = "";
                String tmpStr = String.Empty;
                for (int k = 0; k <= columnNum - 1; k++)
                {
                    tmpStr = Convert.ToString(p_Table.Rows[i][k]);
                    // A cell whose text is exactly 1900-1-1 0:00:00 is written empty; other dates
                    // keep their text form, which depends on the server culture.
                    if (tmpStr == "1900-1-1 0:00:00")
                    {
                        tmpStr = "";
                    }
                    // Newlines, carriage returns and tabs are stripped from values because they
                    // act as row and column separators here; a value "a\tb" is written as "ab".
                    if (tmpStr.Contains("\n"))
                    {
                        tmpStr = tmpStr.Replace("\n", "");
                    }
                    if (tmpStr.Contains("\r"))
                    {
                        tmpStr = tmpStr.Replace("\r", "");
                    }
                    if (tmpStr.Contains("\t"))
                    {
                        tmpStr = tmpStr.Replace("\t", "");
                    }
                   
                    
                   
                    // Each value ends with a space and a tab, so the last column also carries a
                    // trailing separator.
                    mystr += tmpStr + " \t";
                }
                mystr += "\n";
                p_Response.Write(mystr);


            }
            // Ending the response here stops the rest of the page from being appended to the
            // download.
            p_Response.End();
        }



        /// <summary>
        /// 接收图片
        /// </summary>
        /// <param name="sHtmlText"></param>
        /// <param name="autoupload"></param>
        /// <returns></returns>
        public static string GetHtmlImageUrlList(string sHtmlText, bool autoupload)
        {
            // With autoupload off, the HTML is returned untouched and nothing is downloaded.
            if (autoupload == false)
            {
                return sHtmlText;
            }
            // Captures the src value of each img tag into the group imgUrl, case-insensitive,
            // whether the value is quoted or not; the capture stops at whitespace, a quote or an
            // angle bracket.
            Regex regImg = new Regex(@"<img\b[^<>]*?\bsrc[\s\t\r\n]*=[\s\t\r\n]*[""']?[\s\t\r\n]*(?<imgUrl>[^\s\t\r\n""'<>]*)[^<>]*?/?[\s\t\r\n]*>", RegexOptions.IgnoreCase);
            // 定义一个新的名称 重新写一个IMg标记。

            string myname = System.DateTime.Now.ToString("yyyyMMddHHmss");
            // The timestamp in myname is taken once per call and serves as the shared prefix for
            // every file saved by this call.
            string imgname = "";

            //sHtmlText是一段带IMG标记HTML标记
            MatchCollection matches = regImg.Matches(sHtmlText);
            string sUrlList = "";
            int i = 0;
            string[] sUrlArray = new string[matches.Count];

            foreach (Match match in matches)
            {
                sUrlList = match.Groups["imgUrl"].Value;

                if (sUrlList != "")
                {
                    if (sUrlList.StartsWith("http://"))
                    {
                        sUrlArray[i++] = sUrlList;
                    }
                }

            }

            // The folder name is the year, an underscore and the unpadded month, so March gives a
            // folder ending in _3, not _03.
            string strSavepath = "../uploads/" + DateTime.Now.Year + "_" + DateTime.Now.Month + "/";

            // The monthly folder is mapped to a physical path and created on first use.
            if (!System.IO.Directory.Exists(HttpContext.Current.Server.MapPath(strSavepath)))
            {
                System.IO.Directory.CreateDirectory(HttpContext.Current.Server.MapPath(strSavepath));
            }


            int j = 0;
            foreach (string item in sUrlArray)
            {
                if (!string.IsNullOrEmpty(item))
                {
                    try
                    {
                        // Names are the prefix plus counter j plus .jpg, such as prefix0.jpg and
                        // then prefix1.jpg. j advances after each attempted download, whether it
                        // succeeds or fails, but not when a host is skipped.
                        imgname = myname + j + ".jpg";
                        // 只取外部主机的图片, 不访问本机和内网地址
                        if (Dns.GetHostAddresses(new Uri(item).DnsSafeHost).Any(IsInternalAddress)) continue;

                        Stream s = BLL.HelpdeskHelper.GetResponseStream(item);


                        // A body that is not a decodable image throws here, and the catch leaves
                        // the original URL in place.
                        Bitmap bit = new Bitmap(s);


                        s.Close();
                        bit.Save(HttpContext.Current.Server.MapPath(strSavepath + imgname));
                        // Replace changes every occurrence of the URL text in the HTML, not only
                        // the one inside the matched tag.
                        sHtmlText = sHtmlText.Replace(item, strSavepath + imgname);

                    }
                    catch
                    {
                    }
                    j++;
                }

            }
            return sHtmlText;





        }



        /// <summary>
        /// An address counts as internal when it is loopback; when an IPv4 address is in 0/8, 10/8,
        /// 172.16/12, 192.168/16 or 169.254/16; or when an IPv6 address is link-local, site-local,
        /// in fc00::/7 or the any-address.
        /// </summary>
        private static bool IsInternalAddress(IPAddress a)
        {
            if (a.IsIPv4MappedToIPv6) a = a.MapToIPv4();
            byte[] b = a.GetAddressBytes();
            if (IPAddress.IsLoopback(a)) return true;
            if (b.Length == 4) return b[0] == 0 || b[0] == 10 || (b[0] == 172 && b[1] >= 16 && b[1] < 32) || (b[0] == 192 && b[1] == 168) || (b[0] == 169 && b[1] == 254);
            // Masking with 0xfe makes the test match a first byte of either 0xfc or 0xfd.
            return a.IsIPv6LinkLocal || a.IsIPv6SiteLocal || (b[0] & 0xfe) == 0xfc || a.Equals(IPAddress.IPv6Any);
        }

        /// <summary>
        /// Requests url and returns the response body stream. The caller must close it, as
        /// GetHtmlImageUrlList does after decoding.
        /// </summary>
        public static System.IO.Stream GetResponseStream(string url)
        {



            System.IO.Stream stream=null;

           

            

            // All proxy keys are read even when no proxy is used, so a non-numeric port value
            // makes int.Parse throw before any request is made.
            DataTable  dt = Helper.ReadConfigXml("~/app_data/proxy.xml");
            // Only the exact text "1" turns the proxy on.
            bool  isuserproxy =  Helper.ReadConfigValue(dt,"isuseproxy").ToString()=="1"?true:false;
           string ip =  Helper.ReadConfigValue(dt,"ip").ToString();
           int port =int.Parse(Helper.ReadConfigValue(dt,"port").ToString());
           string proxyusername = Helper.ReadConfigValue(dt, "proxyusername").ToString();
           string proxypassword = Helper.ReadConfigValue(dt, "proxypassword").ToString();
           if (isuserproxy)
           {
               WebProxy wp = new WebProxy(ip, port);
               wp.Credentials = new NetworkCredential(proxyusername, proxypassword);
               wp.BypassProxyOnLocal = true;
               // DefaultWebProxy is a static setting, so this proxy becomes the default for later
               // WebRequests in the process, not just this one.
               WebRequest.DefaultWebProxy = wp;
               WebRequest webrequest = WebRequest.Create(url);
               // The 60-second timeout is set only in the proxy branch; the direct branch keeps
               // the framework default.
               webrequest.Timeout = 60000;
               HttpWebResponse HttpWResp = (HttpWebResponse)webrequest.GetResponse();
               stream = HttpWResp.GetResponseStream();
              
           }
           else
           {
               WebRequest myWebRequest = WebRequest.Create(url);
               // Without a proxy, the request sends the default credentials of the process
               // identity.
               myWebRequest.Credentials = CredentialCache.DefaultCredentials;
               HttpWebResponse HttpWResp = (HttpWebResponse)myWebRequest.GetResponse();
               stream = HttpWResp.GetResponseStream();
             
           }
           return stream;
        
        }

  
     

    

        
       


        /// <summary>
        /// Adds users matching search to the left list of the bhMover control. The source is the
        /// directory when Helper.IsUseAd is set and the users table otherwise. An empty search adds
        /// nothing.
        /// </summary>
        public static void SearchAD(string search, bhMover BhMover1)
        {
            if (search != "")
            {


                if (Helper.IsUseAd)
                {
                    List<ADUserInfo> LIST = ADHelper.SearchAdUsers(search);
                    foreach (ADUserInfo item in LIST)
                    {
                        // The item value joins name, department, phone and email with $, and
                        // commas in the name become spaces. A display name "Ops, Team" in
                        // department IT gives the text "Ops  Team" and a value beginning "Ops
                        // Team$IT$".
                        BhMover1.LeftItems.Add(new ListItem(item.DisplayName.Replace(",", " "), item.DisplayName.Replace(",", " ") + "$" + item.Department + "$" + item.Tel + "$" + item.Email));
                    }


                    BhMover1.DataBind();
                }
                else
                {
                    // The rows read here must have displayName, department, Tel and Email columns.
                    DataSet ds = UsersHelper.GetAllUsers(search);
                    foreach (DataRow item in ds.Tables[0].Rows)
                    {
                        BhMover1.LeftItems.Add(new ListItem(item["displayName"].ToString().Replace(",", " "), item["displayName"].ToString().Replace(",", " ") + "$" + item["department"] + "$" + item["Tel"] + "$" + item["Email"]));
                    }


                }
            }

        }

        public static void CheckLogin()
        {
            // A user id of zero or below counts as not logged in. The redirect goes to login.aspx
            // under the application path.
            if (UserHelper.GetUserId <= 0)
            {
                HttpContext.Current.Response.Redirect(AppHelper.GetAppPath() + "login.aspx");
            }

        }

    
    


        public static string  GetFullUrl(string url)
        {

            if (System.Web.HttpContext.Current.Request.Url.IsDefaultPort)
            {
                return System.Web.HttpContext.Current.Request.Url.Scheme + "://" + System.Web.HttpContext.Current.Request.Url.Host + AppHelper.GetAppPath() + url;
            }
            else
            {
                return System.Web.HttpContext.Current.Request.Url.Scheme + "://" + System.Web.HttpContext.Current.Request.Url.Host + ":" + System.Web.HttpContext.Current.Request.Url.Port + AppHelper.GetAppPath() + url;


            }
        }




      




    


        public static void InsertLog(string types, string title, string contents)
        {
          

            // Each value goes through EscapeSql and is embedded in an N'' literal, so Unicode text
            // is kept.
            DBHelper.Instance.ExeNonquery(" insert into helpdesk_logs (types,title,contents)values(N'" + EscapeSql(types) + "',N'" + EscapeSql(title) + "',N'" + EscapeSql(contents) + "' )");

        }

        public static string EscapeSql(string value)
        {
            // Doubles each single quote, so O'Brien becomes O''Brien. Null is returned as null,
            // which string concatenation treats as empty text.
            return value == null ? null : value.Replace("'", "''");
        }


        public static bool IsNew(object i)
        {
            string strdate = i.ToString();
            // Returns true when the parsed date is no earlier than now minus two days; future
            // dates are also new. Text that does not parse as a date throws.
            if (DateTime.Now.AddDays(-2) <= DateTime.Parse(strdate))
            {
                return true;
            }
            else
            {
                return false;  
            }
        }

        public static bool IsPowerUser
        {
            get
            {
                // IsPowerUser grants exactly what the supporter role grants.
                return IsSupport;
            }
        }
        /// <summary>
        /// Each role property checks one HelpdeskConst role through UserHelper.IsInAnyRoles, and
        /// the check runs again on every read.
        /// </summary>
        public static bool IsAudit
        {
            get
            {

                bool result = false;
                if (UserHelper.IsInAnyRoles(HelpdeskConst.Audit))
                {
                    result = true;
                }


                return result;
            }
        }
        public static bool IsSupport
        {
            get
            {

                bool result = false;
                if (UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
                {
                    result = true;
                }
                return result;
            }
        }

        public static bool IsSuper
        {
            get
            {

                bool result = false;
                if (UserHelper.IsInAnyRoles(HelpdeskConst.Supervisor))
                {
                    result = true;
                }
                return result;
            }
        }
        public static bool IsMgr
        {
            get
            {

                bool result = false;

                if (UserHelper.IsInAnyRoles(HelpdeskConst.Manage))
                {
                    result = true;
                }
                return result;
            }
        }

        public static bool IsAdmin
        {
            get
            {

                bool result = false;

                if (UserHelper.IsInAnyRoles(HelpdeskConst.Admin))
                {
                    result = true;
                }
                return result;
            }
        }


        #region Helpdesk/BLL/xSQLore/XDataTable.cs

        /// <summary>
        /// 连 接 两 个 DataTable
        /// </summary>
        /// <param name="First"></param>
        /// <param name="Second"></param>
        /// <param name="FJC"></param>
        /// <param name="SJC"></param>
        /// <returns></returns>
        public static DataTable Join(DataTable First, DataTable Second, DataColumn[] FJC, DataColumn[] SJC)
        {
            //Create Empty Table
            DataTable table = new DataTable("Join");

            //use a Dataset to make use of a DataRelation object
            using (DataSet ds = new DataSet())
            {
                //Add tables
                ds.Tables.AddRange(new DataTable[] { First.Copy(), Second.Copy() });

                //Get Columns for DataRelation
                DataColumn[] firstcolumns = new DataColumn[FJC.Length];
                // Copies are added because a table can belong to only one DataSet. The relation
                // must therefore use the columns of the copies, looked up by the caller's column
                // names.
                for (int i = 0; i < firstcolumns.Length; i++)
                {
                    firstcolumns[i] = ds.Tables[0].Columns[FJC[i].ColumnName];
                }

                DataColumn[] secondcolumns = new DataColumn[SJC.Length];
                for (int i = 0; i < secondcolumns.Length; i++)
                {
                    secondcolumns[i] = ds.Tables[1].Columns[SJC[i].ColumnName];
                }

                //Create DataRelation
                DataRelation relation = new DataRelation(string.Empty, firstcolumns, secondcolumns, false);
                // Passing false creates no constraints, so duplicate key values in the first table
                // or unmatched rows in the second do not throw.
                ds.Relations.Add(relation);

                //Create columns for return table
                for (int i = 0; i < First.Columns.Count; i++)
                {
                    // Columns of the first table come first and those of the second follow, in the
                    // same order as the ItemArray values joined below.
                    table.Columns.Add(First.Columns[i].ColumnName, First.Columns[i].DataType);
                }

                //If Second table contains First table column then change the return table column name
                //Second Table column name + "_Second"
                for (int i = 0; i < Second.Columns.Count; i++)
                {
                    // When a name clashes, the second table's column gets a _Second suffix; if
                    // both tables have id, the result has id and id_Second.
                    if (!table.Columns.Contains(Second.Columns[i].ColumnName))
                        table.Columns.Add(Second.Columns[i].ColumnName, Second.Columns[i].DataType);
                    else
                        table.Columns.Add(Second.Columns[i].ColumnName + "_Second", Second.Columns[i].DataType);
                }

                //Begin Table Loading
                table.BeginLoadData();

                //Loop parent rows
                foreach (DataRow firstrow in ds.Tables[0].Rows)
                {
                    //Get Child Rows
                    DataRow[] childrows = firstrow.GetChildRows(relation);

                    //If no child rows then do nothing
                    if (childrows != null && childrows.Length > 0)
                    {
                        //Combined 2 rows
                        object[] parentarray = firstrow.ItemArray;

                        // This is an inner join. A first-table row with no matches adds nothing,
                        // and a row with three matches adds three rows.
                        foreach (DataRow secondrow in childrows)
                        {
                            object[] secondarray = secondrow.ItemArray;
                            object[] joinarray = new object[parentarray.Length + secondarray.Length];
                            Array.Copy(parentarray, 0, joinarray, 0, parentarray.Length);
                            Array.Copy(secondarray, 0, joinarray, parentarray.Length, secondarray.Length);
                            // The result table has no primary key, so LoadDataRow always appends a
                            // new row; true marks the row as unchanged.
                            table.LoadDataRow(joinarray, true);
                        }
                    }
                }

                //End Table Loading
                table.EndLoadData();
            }
            // The result table was never added to the DataSet, so it remains usable after the
            // DataSet is disposed.
            return table;
        }

        /// <summary>
        /// 连 接 两 个 DataTable 的 方 法 之 一
        /// </summary>
        /// <param name="First"></param>
        /// <param name="Second"></param>
        /// <param name="FJC"></param>
        /// <param name="SJC"></param>
        /// <returns></returns>
        public static DataTable Join(DataTable First, DataTable Second, DataColumn FJC, DataColumn SJC)
        {
            return Join(First, Second, new DataColumn[] { FJC }, new DataColumn[] { SJC });
        }

        /// <summary>
        /// 连 接 两 个 DataTable 的 方 法 之 一
        /// </summary>
        /// <param name="First"></param>
        /// <param name="Second"></param>
        /// <param name="FJC"></param>
        /// <param name="SJC"></param>
        /// <returns></returns>
        public static DataTable Join(DataTable First, DataTable Second, string FJC, string SJC)
        {
            // A column name that is not found gives a null entry, and the main overload then
            // throws when it reads that entry's ColumnName.
            return Join(First, Second, new DataColumn[] { First.Columns[FJC] }, new DataColumn[] { Second.Columns[SJC] });
        }

        #endregion


    }
}
