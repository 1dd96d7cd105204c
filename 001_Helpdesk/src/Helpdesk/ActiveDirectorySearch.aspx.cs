/*
 * Lists the directory's computer objects in gv1 on each page load. SearchAdPcs builds an LDAP
 * filter for computers whose common name starts with the given text. It runs a paged search from
 * the root entry that ADHelper supplies, binds whatever comes back to the grid, and then closes
 * the searcher.
 */
using System;
using System.Collections.Generic;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using Helpdesk.Model;
using System.DirectoryServices;
namespace helpdesk
{
    public class WebForm1 : System.Web.UI.Page
    {
        protected System.Web.UI.HtmlControls.HtmlForm form1;
        protected GridView gv1;

        protected void Page_Load(object sender, EventArgs e)
        {
            SearchAdPcs("");
        }

        public List<ADPCInfo> SearchAdPcs(string PcName)
        {
            List<ADPCInfo> Pc_list = new List<ADPCInfo>();


            #region ST
            //创建根域
            
            DirectoryEntry de = ADHelper.getRootDe();
            //创建DirectorySearcher域搜索器对象
            DirectorySearcher ds = new DirectorySearcher(de);
            //设置搜索条件，只搜索计算机
            ds.PageSize = 500;   //设置分页每页默认返回的记录数，注意一个页面最多返回1000条记录
            
            // An empty name or a lone "*" means there is no prefix, so the filter matches every
            // computer.
            if (PcName == "" || PcName == "*")
            {
                ds.Filter = "(&(objectClass=computer)(objectCategory=computer)(cn=*))";
            }
            else
            {
                // The escaped prefix is followed by a wildcard, so the input "PC(1" becomes
                // cn=PC\281*.
                ds.Filter = "(&(objectClass=computer)(objectCategory=computer)(cn=" + EscapeLdap(PcName) + "*))";
            }

            //查找出Filter设置的对象
            SearchResultCollection results=null;

            #endregion
            // If the search throws, results stays null and gv1 is bound to a null source instead
            // of the page failing.
            try
            {
                 results = ds.FindAll();
            }
            catch
            {
            }

            gv1.DataSource = results; gv1.DataBind();
            ADHelper.Close(ds);   // 关闭查询的连接, 不留给终结器
            return null;
        }

        /// <summary>
        /// Backslashes are replaced first, so the backslashes added for *, (, ) and NUL are not
        /// escaped a second time. A null value becomes an empty string.
        /// </summary>
        private static string EscapeLdap(string value)
        {
            return (value ?? "").Replace("\\", "\\5c").Replace("*", "\\2a").Replace("(", "\\28").Replace(")", "\\29").Replace("\0", "\\00");
        }
    }
}
