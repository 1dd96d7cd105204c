/*
 * Decides which helpdesk role groups the current user belongs to, and remembers each positive
 * answer in the session. Each role constant is a semicolon-separated list of role names that
 * qualify. The Is* properties pass a session key and one of these lists to GetRole. GetRole asks
 * UserHelper whether the user has any role in the list. IsInAnyRoles compares two such lists, and
 * GetUserRolesString builds the user's own list from the database.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using System.Security.Cryptography;
using HelpDeskLib;


using System.Runtime.Serialization.Json;


namespace BRARITOR.HelpDesk
{
    public class R
    {
        /// <summary>
        /// The lists are matched case-insensitively, so the capitalisation here does not matter.
        /// Each wider group repeats the names of the narrower ones, so an administrator passes
        /// every check below.
        /// </summary>
        public static string Admin = "administrators";
        public static string Manage = "administrators;manager";
        public static string Supervisor = "administrators;manager;supervisor";
        public static string Supporter = "administrators;manager;supervisor;supporter";
        public static string Audit = "administrators;manager;supervisor;supporter;audit";

        public static string PurchaseAdmin = "administrators;it operator";
        public static string canDeleteAd = "ad delete;administrators";
        public static string ViewAsset = "administrators;manager;supervisor;supporter;viewasset";




        public static bool IsAdmin
        {
            get
            {
                return GetRole("isadmin", Admin);
            }
        }
        public static bool IsAudit
        {
            get
            {
                return GetRole("isaudit", Audit);
            }
        }
        public static bool IsSupport
        {
            get
            {
                return GetRole("issupport", Supporter);
            }
        }
        public static bool IsViewAsset
        {
            get
            {
                return GetRole("isviewasset", ViewAsset);
            }
        }

        public static bool IsSupervisor
        {
            get
            {
                return GetRole("isSupervisor", Supervisor);
            }
        }
        public static bool IsPurchaseAdmin
        {
            get
            {
                return GetRole("PurchaseAdmin", PurchaseAdmin);
            }
        }
        /// <summary>
        /// Only a true result is stored in the session. A user who fails the check is looked up
        /// through UserHelper again on every call. A role granted later is picked up, but a revoked
        /// one is not while the stored true remains. A session and an HttpContext must exist when
        /// this runs.
        /// </summary>
        private static bool GetRole(string key, string rolelist)
        {
            bool _return = false;

            if (System.Web.HttpContext.Current.Session[key] != null)
            {
                _return = bool.Parse(System.Web.HttpContext.Current.Session[key].ToString());
            }
            else
            {
                if (BRARITOR.HelpDesk.UserHelper.IsInAnyRoles(rolelist))
                {
                    _return = true;
                    System.Web.HttpContext.Current.Session[key] = true;
                }
            }

            return _return;

        }
        /// <summary>
        /// Splits both lists on semicolons and returns true if any non-empty role in MyRole equals
        /// any entry in SearchRole. For example, MyRole "Manager" and SearchRole
        /// "administrators;manager" gives true. If SearchRole contains "all roles" anywhere, the
        /// result is true whatever MyRole holds.
        /// </summary>
        public static bool IsInAnyRoles(string SearchRole, string MyRole)
        {
            if (SearchRole.ToLower().Contains("all roles"))
            {
                return true;
            }

            string[] str = MyRole.ToLower().Split(';');//administrators
            string[] SearchRoles = SearchRole.ToLower().Split(';');//administrators;vip
            foreach (string s in str)
            {
                if (!string.IsNullOrEmpty(s))
                {
                    foreach (string sr in SearchRoles)
                    {
                        if (s == sr.ToLower())
                            return true;
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Joins the rolename values of the user's rows with semicolons and drops the final
        /// separator, for example "administrators;manager". A user with no rows gets "". Single
        /// quotes in uid are doubled before being put into the SQL text.
        /// </summary>
        public static string GetUserRolesString(string uid)
        {
            string s_return = "";
            DataTable dt_role = DBHelper.Instance.ExeDataSet("select * from users_usersinroles   where uid='" + (uid ?? "").Replace("'", "''") + "'").Tables[0];

            foreach (DataRow dr in dt_role.Rows)
            {
                s_return += dr["rolename"].ToString() + ";";
            }

            if (s_return.EndsWith(";"))
            {
                s_return = s_return.Substring(0, s_return.Length - 1);
            }

            return s_return;
        }

    }
}
