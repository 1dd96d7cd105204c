/*
 * Lists knowledge-base articles, filtered by the current user's roles. GetKbaseList reads every
 * category's note field, which holds a semicolon-separated role list. It keeps the ids of
 * categories that IsInAnyRoles accepts, and only then queries articles. The query covers either
 * all allowed categories or the one category id asked for. When no category is allowed it returns
 * null, so callers must check for null before binding.
 */
using System;
using System.Data;
using System.Web;
using System.Data.SqlClient;

namespace Helpdesk.BLL
{
    public class KbaseHelper
    {
        /// <summary>
        /// 获取知识库列表，kcatid:知识分类id
        /// </summary>
        public static DataSet GetKbaseList(string kcatid)
        {
            //取得自己的角色,包括多个角色，每个角色用；来分隔
            string[] roles = UserHelper.Role.ToLower().Split(';');

            string sql = @" select id,note from helpdesk_kbcategory ";

            string kcatids = "";
         
            DataSet ds = DBHelper.Instance.ExeDataSet(sql);

            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                if (IsInAnyRoles(dr["note"].ToString().ToLower(), roles))
                {
                    // Example: accepted categories 3 and 7 build "3,7,"; the trailing comma is cut
                    // at the EndsWith check, giving "3,7" for the IN list.
                    kcatids = kcatids + dr["id"].ToString() + ",";
                }

            }

            
            if (!string.IsNullOrEmpty(kcatids))
            {
                 if (kcatids.StartsWith(","))
                 {
                     kcatids = kcatids.Substring(1, kcatids.Length - 1);
                 }
                 if (kcatids.EndsWith(","))
                 {
                     kcatids = kcatids.Substring(0, kcatids.Length - 1);
                 }

                string strsql = "";

                // An empty or null kcatid lists articles from every allowed category, newest id
                // first.
                if (string.IsNullOrEmpty(kcatid))
                {
                    strsql = @"SELECT   helpdesk_kbase.id as id,  kcatid, title,keyword,intro,helpdesk_kbase.createdate,updatedate,click from helpdesk_kbase 
            left join helpdesk_kbcategory on  helpdesk_kbase.kcatid=helpdesk_kbcategory.id";

                    strsql = strsql + @"  where kcatid in ( " + kcatids + @" )   order by id desc     ";
                }
                else
                {
                    strsql = @"SELECT   helpdesk_kbase.id as id,  kcatid, title,keyword,intro,helpdesk_kbase.createdate,updatedate,click from helpdesk_kbase 
            left join helpdesk_kbcategory on  helpdesk_kbase.kcatid=helpdesk_kbcategory.id";

                    int catid;
                    // If kcatid does not parse, TryParse leaves catid at 0, and 0 is what the
                    // query matches against kcatid.
                    int.TryParse(kcatid, out catid);
                    strsql = strsql + @"  where kcatid =" + catid + @"    order by id desc    ";
                }
                DataSet dskb = new DataSet();
                dskb = DBHelper.Instance.ExeDataSet(strsql);

                return dskb;
            }
            else return null;



        }




        /// <summary>
        /// Returns true if rolelists contains "all roles;", if any of the user's roles is
        /// "administrators", or if any non-empty user role equals an entry of rolelists split on
        /// ';'. Matching is exact string equality. Example: the note "hr;it;" and the user roles
        /// ["it", ""] give true through "it".
        /// </summary>
        public static bool IsInAnyRoles(string rolelists, string[] myroles)
        {
           // 如果知识分类所有角色是全体角色，就可以直接访问
            if (rolelists.Contains("all roles;"))
            {
                return true;

            }
            else
            {
                string[] roles = rolelists.Split(';');
                //根据角色查找类别表决定是否能够显示知识列表
                foreach (string role1 in myroles)
                {
                    // Empty entries come from a trailing or doubled ';' in the user's role string;
                    // skipping them stops them from matching empty entries in rolelists.
                    if(!string.IsNullOrEmpty(role1))
                    {
                    //如果角色是管理员，可以访问任何内容
                    if (role1 == "administrators")
                    {
                        return true;
                    }
                    else  //find mylist's roles in the rolelists .
                    {
                        foreach (string role2 in roles)
                        {
                            if (role1 == role2)
                            {
                                return true;
                            }
                        }
                    }
                    }
                }
                
                return false;
            }

        }

    }
}
