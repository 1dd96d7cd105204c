using System;
using System.DirectoryServices;
using System.Reflection;

namespace FormsAuth
{
    // Checks a user's password against the directory at appSettings "adPath" (LoginPage, when the
    // setting is given): the user is looked up by account name (sAMAccountName, uid or cn) and the
    // directory is bound with the user's own name and password.
    public class LdapAuthentication
    {
        private string _path;

        public LdapAuthentication(string path)
        {
            _path = path;
        }

        public bool IsAuthenticated(string domain, string username, string pwd, ref string error)
        {
            if (string.IsNullOrEmpty(username) || string.IsNullOrEmpty(pwd))
            {
                error = Resources.Resource.Error_BadPassword;
                return false;
            }
            try
            {
                string sUser = username.Replace("\\", "").Replace("(", "").Replace(")", "").Replace("*", "");
                string sDN = FindUser(sUser);
                if (sDN == null)
                {
                    error = Resources.Resource.Error_UserDoesNotExist;
                    return false;
                }
                DirectoryEntry entry = new DirectoryEntry(_path, sDN, pwd, AuthenticationTypes.None);
                // a search through the entry binds with the user's name and password
                DirectorySearcher search = new DirectorySearcher(entry);
                search.Filter = "(objectClass=*)";
                search.SearchScope = SearchScope.Base;
                try { search.FindOne(); }
                finally { Close(search); }
                return true;
            }
            catch (Exception ex)
            {
                error = Resources.Resource.Error + ": " + ex.Message;
                return false;
            }
        }

        // Distinguished name of the account, or null when the directory holds none of that name.
        private string FindUser(string sUser)
        {
            DirectoryEntry root = new DirectoryEntry(_path);
            DirectorySearcher search = new DirectorySearcher(root);
            search.Filter = "(|(sAMAccountName=" + sUser + ")(uid=" + sUser + ")(cn=" + sUser + "))";
            search.PropertiesToLoad.Add("cn");
            SearchResult result;
            try { result = search.FindOne(); }
            finally { Close(search); }
            if (result == null)
            {
                return null;
            }
            string sPath = result.Path;
            int n = sPath.IndexOf('/', "LDAP://".Length);
            return n >= 0 ? sPath.Substring(n + 1) : sPath;
        }

        // Closes the search's connection here rather than leaving it to the finalizer, where an error of Mono's LDAP
        // client ends the process. Mono closes a connection bound with a password by sending unbind and closing the
        // stream, which races with the client's reader thread (NullReferenceException, ObjectDisposedException on the
        // reader thread); bound anonymously first, the connection closes without the unbind.
        private static void Close(DirectorySearcher search)
        {
            FieldInfo f = typeof(DirectorySearcher).GetField("_conn", BindingFlags.NonPublic | BindingFlags.Instance);   // Mono only
            object conn = f == null ? null : f.GetValue(search);
            try
            {
                if (conn != null && (bool)conn.GetType().GetProperty("Connected").GetValue(conn, null))
                    conn.GetType().GetMethod("Bind", new Type[] { typeof(string), typeof(string) }).Invoke(conn, new object[] { null, null });
            }
            catch (TargetInvocationException) { }   // the connection is gone already
            search.Dispose();
        }
    }
}
