/*
 * Looks up helpdesk staff (user names, display names, uids and emails) from the users_users and
 * users_usersinroles tables. Per-category lookups read the uids column of helphesk_categories,
 * normalise it with Helper.FormatIds, and then query users by that id list. The lookups that cover
 * every supporter are cached, either through Helper.GetCache or in HttpContext.Current.Cache under
 * a fixed key. Those cached lists do not reflect role changes until the cache entry goes away.
 * CheckRight uses R.IsSupport to send users without support rights to the deny page.
 */
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Caching;

using Newtonsoft.Json;
namespace BRARITOR.HelpDesk
{
    public class U
    {

        public static string GetDefaultPurchaseEmail()
        {
            string _return = "";

            string sql = "select email from users_usersinroles  inner join users_users on users_usersinroles.uid=users_users.uid where rolename='IT operator'";

            DataSet ds = DBHelper.Instance.ExeDataSet(sql);
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                _return += dr["email"].ToString() + ";";
            }
            return _return;

        }


        /// <summary>
        /// Distinct supporters ordered by display name, cached under the key "GetSupporter".
        /// </summary>
        public static DataSet GetSupporter()
        {
            string sql = @"
select distinct 
 username,
 displayname, 
 users_users.uid
 from 
 users_users 
 inner join 
 users_usersinroles on users_users.uid=users_usersinroles.uid 
 where rolename='supporter'
  order by   displayname asc 
";
            return Helper.GetCache("GetSupporter", sql) as DataSet;
        }
        /// <summary>
        /// Supporter details for display, cached separately under the key "supporter_list".
        /// </summary>
        public static DataSet GetWxdw()
        {
            string sql = " select distinct avtor, users_users.uid, title, users_users.displayname,tel ,intro  from users_users inner join users_usersinroles on users_users.uid=users_usersinroles.uid where rolename='supporter' order by displayname asc  ";
            return Helper.GetCache("supporter_list", sql) as DataSet;
        }

        public static string GetDefaultSupporterEmail(int catId)
        {
            string _return = "";
            string sql = "select uids from helphesk_categories  where  id=" + catId;
            string uids = DBHelper.Instance.ExeScalar(sql)?.ToString() ?? "";
            uids = Helper.FormatIds(uids);

            if (uids != "")
            {
                sql = " select email from users_users where uid in (" + uids + ")";
                // The using block closes the reader when the loop ends.
                using (SqlDataReader dr = DBHelper.Instance.ExeDataReader(sql))
                while (dr.Read())
                {
                    if (dr["email"].ToString() != "")
                    {
                        _return += dr["email"].ToString() + ";";

                    }
                }
            }

            _return += ";" + Helper.GetWebconfig("alwaysentto") + ";";

            return _return;

        }


        /// <summary>
        /// Uses the same category lookup as GetDefaultSupporterEmail, but returns user names and
        /// appends no configured address.
        /// </summary>
        public static string GetDefaultSupporterName(int catId)
        {
            string _return = "";

            string sql = "select uids from helphesk_categories  where  id=" + catId;
            string uids = DBHelper.Instance.ExeScalar(sql)?.ToString() ?? "";
            uids = Helper.FormatIds(uids);

            if (uids != "")
            {
                sql = " select username from users_users where uid in (" + uids + ")";
                using (SqlDataReader dr = DBHelper.Instance.ExeDataReader(sql))
                while (dr.Read())
                {
                    if (dr["username"].ToString() != "")
                    {
                        _return += dr["username"].ToString() + ";";

                    }
                }
            }

            return _return;

        }

        /// <summary>
        /// Returns the category's formatted id list without querying users. It returns "" when the
        /// category row or its uids value is missing.
        /// </summary>
        public static string GetDefaultSupporterUids(int catId)
        {


            string sql = "select uids from helphesk_categories  where  id=" + catId;
            string uids = DBHelper.Instance.ExeScalar(sql)?.ToString() ?? "";
            uids = Helper.FormatIds(uids);
            return uids;

        }

        /// <summary>
        /// The cache is checked for null, not for empty, so an empty result is also cached and the
        /// query is not repeated. The entry is inserted without expiration or dependency. It lasts
        /// until the cache evicts it or the application restarts.
        /// </summary>
        public static string GetDefaultSupporterName()
        {
            string key = "GetDefaultSupporterName";


            string name = "";
            name = HttpContext.Current.Cache[key] as string;
            if (name == null)
            {
                string _return = "";
                string sql = " select  distinct users_users.username from users_users inner join users_usersinroles on users_users.uid=users_usersinroles.uid  where users_usersinroles.rolename='supporter'   ";

                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    _return += dr["username"]?.ToString() + ";";
                }
                name = _return;
                System.Web.HttpContext.Current.Cache.Insert(key, name);
            }

            return name;
        }
        /// <summary>
        /// Same caching pattern as GetDefaultSupporterName, using its own key and the email column.
        /// </summary>
        public static string GetDefaultSupporterEmail()
        {
            string key = "GetDefaultSupporterEmail";
            string email = "";

            email = HttpContext.Current.Cache[key] as string;
            if (email == null)
            {
                string _return = "";

                string sql = " select  distinct users_users.email from users_users inner join users_usersinroles on users_users.uid=users_usersinroles.uid  where users_usersinroles.rolename='supporter'   ";
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    _return += dr["email"]?.ToString() + ";";
                }

                email = _return;
                System.Web.HttpContext.Current.Cache.Insert(key, email);
            }

            return email;
        }
        /// <summary>
        /// Same caching pattern, returning semicolon-terminated uids such as "3;7;".
        /// </summary>
        public static string GetDefaultSupporterUids()
        {
            string key = "GetDefaultSupporterUids";
            string uids = "";

            uids = HttpContext.Current.Cache[key] as string;
            if (uids == null)
            {
                string _return = "";

                string sql = " select  distinct users_users.uid from users_users inner join users_usersinroles on users_users.uid=users_usersinroles.uid  where users_usersinroles.rolename='supporter'   ";
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    _return += dr["uid"]?.ToString() + ";";
                }
                uids = _return;
                System.Web.HttpContext.Current.Cache.Insert(key, uids);
            }
            return uids;
        }

        /// <summary>
        /// The relative path resolves to the deny page one folder above the current request.
        /// Response.Redirect ends the response here.
        /// </summary>
        public static void CheckRight()
        {
            if (!R.IsSupport)
                System.Web.HttpContext.Current.Response.Redirect("../deny.aspx");
        }
    }

}
