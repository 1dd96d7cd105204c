using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;

// Rights of a role over the site map (TRole, TRoleAccess, TSiteMap). A role without a TRoleAccess row
// for an entry has the full rights on it (view, insert, delete, update: GLOBAL.ACCESS_FULL) and none
// of the limits; a row (written by RolePage) holds the rights and limits it keeps:
// 1 view, 2 insert, 4 delete, 8 update, 512 own records only, 1024 team, 2048 department.
public class CRoles
{
    // rights
    public const int RIGHTS_READ = GLOBAL.ACCESS_SELECT;
    public const int RIGHTS_CREATE = GLOBAL.ACCESS_INSERT;
    public const int RIGHTS_WRITE = GLOBAL.ACCESS_UPDATE;
    public const int ACCESSTYPE_READ = GLOBAL.ACCESS_SELECT;
    public const int ACCESSTYPE_WRITE = GLOBAL.ACCESS_UPDATE;

    // kinds of object checked (ValidateAccess's second argument)
    public const int TYPE_ADMINISTRATION = 0;
    // site map entries
    public const int ADMIN = GLOBAL.SITEMAP_Teams;
    public const int APPLICATION_ORGANISATION = GLOBAL.SITEMAP_Departments;
    // fields (ValidateAccess's fourth argument)
    public const int FIELD_USERS = 0;

    public enum access_type : byte { READ = GLOBAL.ACCESS_SELECT, INSERT = GLOBAL.ACCESS_INSERT, CHANGE = GLOBAL.ACCESS_UPDATE }

    public enum AccessType { ACCESS_READ = GLOBAL.ACCESS_SELECT, ACCESS_WRITE_NEW = GLOBAL.ACCESS_INSERT, ACCESS_REMOVE = GLOBAL.ACCESS_DELETE, ACCESS_WRITE_APPEND = GLOBAL.ACCESS_UPDATE }

    public enum EDIT_RIGHT
    {
        EDIT_ACCESS = GLOBAL.ACCESS_SELECT,
        EDIT_ADD = GLOBAL.ACCESS_INSERT,
        EDIT_DELETE = GLOBAL.ACCESS_DELETE,
        EDIT_EDIT = GLOBAL.ACCESS_UPDATE,
        EDIT_BOTH = GLOBAL.ACCESS_INSERT | GLOBAL.ACCESS_UPDATE,
        // the entity type the e-mail list filters on
        EDIT_EMAIL = GLOBAL.ET_Email
    }

    public enum ERIGHT { ERIGHT_EMAIL = GLOBAL.SITEMAP_Emails, ERIGHT_ARCHIVE = GLOBAL.SITEMAP_Archive }

    public enum EDITED_USER_RIGHT { EDITED_EMAILS = GLOBAL.SITEMAP_Emails }

    public enum ENTITY_TYPE_FLAG { ENTITY_TYPE_FLAG_EMAIL = GLOBAL.ET_Email }

    // TEmail.EMAIL_FLAGS
    public enum EMAIL_FLAGS { EMAIL_FLAGS_REPLY = 2 }

    // Does the role have the right (or the limit) nRight on the site map entry nSiteMapNativeID?
    public static bool ValidateAccess(int nRoleID, int nType, int nSiteMapNativeID, int nField, int nRight)
    {
        int nFlags = GLOBAL.ACCESS_FULL;
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select ROLEACCESS_FLAGS from TRoleAccess, TSiteMap where ROLEACCESS_SITEMAP_ID = SITEMAP_ID and SITEMAP_NATIVEID = ? and ROLEACCESS_ROLE_ID = ?", conn);
            cmd.Parameters.Add("SITEMAP_NATIVEID", OleDbType.Integer).Value = nSiteMapNativeID;
            cmd.Parameters.Add("ROLEACCESS_ROLE_ID", OleDbType.Integer).Value = nRoleID;
            object o = cmd.ExecuteScalar();
            if (o != null && o != DBNull.Value)
            {
                nFlags = Convert.ToInt32(o);
            }
        }
        catch (Exception e)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message);
            return false;
        }
        finally
        {
            if (conn.State == ConnectionState.Open) conn.Close();
        }
        return (nFlags & nRight) != 0;
    }
}
