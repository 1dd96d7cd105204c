using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

// Parameter of a stored procedure that a page names itself (PageBase.OpenDataSet).
public class DBparams
{
    public string Name;
    public SqlDbType Type;
    public object Value;

    public DBparams(string sName, SqlDbType type, object value)
    {
        Name = sName;
        Type = type;
        Value = value;
    }

    public DBparams(string sName, object value)
        : this(sName, SqlDbType.Int, value)
    {
    }
}

// Names of the data columns and parameters the pages of PageBase share.
public static class DataAttributes
{
    public const string TICKET = "Job";
    public const string SQL_JID = "@JOB_ID";
}

// The signed-in user as the pages of PageBase see it (TUser).
public class CurrentUserInfo
{
    public int UserID;
    public int UserType;
    public int UserSubType;
    public bool UserMaster;
    public bool UserPublic;
    public int CustomerID;
    public string UserName = "";
}

// Base of the pages that work on one job (JobPage): the signed-in user, the job and its parent kept
// in the session, the page's stored procedures (functions of the schema) with their parameters, the
// error label and the log.
public class PageBase : BasePage
{
    public const int C_USER_ADMIN = 1;
    public const int C_USER_STAFF = 2;
    public const int C_USER_CUSTOMER = 3;
    public const int C_SUCCESS = 0;
    public const int C_FAILED = -1;

    public enum LogType { LOG_DEBUG, LOG_INFORMATION, LOG_WARNING, LOG_DATABASE }

    // TItemStatus ids
    public enum C_STATUS { STATUS_NEW = 1, STATUS_INPROGRESS = 2, STATUS_WAITING = 3, STATUS_CLOSED = 4, STATUS_RESOLVED = 4 }

    private OleDbConnection m_conn;
    private CurrentUserInfo m_user;

    public OleDbCommand CurrentCommand;
    public OleDbDataReader CurrentDataReader;

    /// <summary>The job the page works on (JOB_ID), kept in the session.</summary>
    public static int CurrentJobNumber
    {
        get { return GLOBAL.GetObjectInt(HttpContext.Current.Session["CurrentJobNumber"]); }
        set { HttpContext.Current.Session["CurrentJobNumber"] = value; }
    }

    /// <summary>The job a new job is made the child of (JOB_ID), kept in the session until it is saved.</summary>
    public static int ParentJobNumber
    {
        get { return GLOBAL.GetObjectInt(HttpContext.Current.Session["ParentJobNumber"]); }
        set { HttpContext.Current.Session["ParentJobNumber"] = value; }
    }

    /// <summary>Remembers the page the user came from (the list the job was opened from).</summary>
    public static void SetReferringPage()
    {
        HttpRequest request = HttpContext.Current.Request;
        if (request.UrlReferrer != null && request.UrlReferrer.AbsolutePath != request.Url.AbsolutePath)
        {
            HttpContext.Current.Session["ReferringPage"] = request.UrlReferrer.PathAndQuery;
        }
    }

    public CurrentUserInfo CurrentUser
    {
        get
        {
            if (m_user == null)
            {
                m_user = LoadUser(GLOBAL.GetObjectInt(Session["UserID"]));
            }
            return m_user;
        }
    }

    private CurrentUserInfo LoadUser(int nUserID)
    {
        if (nUserID <= 0)
        {
            return null;
        }
        CurrentUserInfo user = null;
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select USER_ID, USER_USERNAME, USER_NAME, USER_SURNAME, USER_ROLE_ID, USER_CUSTOMER_ID, USER_TYPE_ID from TUser where USER_ID = ?", conn);
            cmd.Parameters.AddWithValue("?", nUserID);
            OleDbDataReader reader = cmd.ExecuteReader();
            if (reader.Read())
            {
                user = new CurrentUserInfo();
                user.UserID = nUserID;
                user.CustomerID = GLOBAL.GetObjectInt(reader["USER_CUSTOMER_ID"]);
                user.UserName = (Convert.ToString(reader["USER_NAME"]) + " " + Convert.ToString(reader["USER_SURNAME"])).Trim();
                if (user.UserName.Length == 0)
                {
                    user.UserName = Convert.ToString(reader["USER_USERNAME"]);
                }
                int nRoleID = GLOBAL.GetObjectInt(reader["USER_ROLE_ID"]);
                // who may delete jobs administers them; who may not change them is a customer
                if (CRoles.ValidateAccess(nRoleID, 0, GLOBAL.SITEMAP_Jobs, 0, GLOBAL.ACCESS_DELETE))
                {
                    user.UserType = C_USER_ADMIN;
                }
                else if (CRoles.ValidateAccess(nRoleID, 0, GLOBAL.SITEMAP_Jobs, 0, GLOBAL.ACCESS_UPDATE))
                {
                    user.UserType = C_USER_STAFF;
                }
                else
                {
                    user.UserType = C_USER_CUSTOMER;
                }
                user.UserSubType = user.UserType;
                user.UserMaster = user.UserType == C_USER_ADMIN;
                user.UserPublic = GLOBAL.GetObjectInt(reader["USER_TYPE_ID"]) == GLOBAL.USER_TYPE.ANONYMOUS;
            }
            reader.Close();
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + ex.Message);
        }
        finally
        {
            conn.Close();
        }
        return user;
    }

    public bool ValidateUser()
    {
        return User.Identity.IsAuthenticated && CurrentUser != null;
    }

    public string GetCurrentLoggedOn()
    {
        return CurrentUser != null ? CurrentUser.UserName : "";
    }

    /// <summary>The org unit the user works in (0: none, nothing may be saved).</summary>
    public int GetCurrentCompanyNumber()
    {
        return GLOBAL.GetCurrentOrgUnit();
    }

    public static int StringToInt(object obj)
    {
        return GLOBAL.GetObjectInt(obj);
    }

    /// <summary>Text for a message key: the resource of that name, else the key itself.</summary>
    public string TranslateSQLErrorMessage(string sKey)
    {
        string sText = Convert.ToString(HttpContext.GetGlobalResourceObject("Resource", sKey));
        return string.IsNullOrEmpty(sText) ? sKey : sText;
    }

    /// <summary>Shows the message in the page's Label1 and writes it to the log.</summary>
    public void ErrorMessageLabel(string sMessage, LogType type, string sKey)
    {
        Label label = FindLabel1();
        if (label != null)
        {
            label.Visible = true;
            label.Text = sMessage;
        }
        GLOBAL.LogMsg(type + " " + sKey + ": " + sMessage);
    }

    private Label FindLabel1()
    {
        Control content = Master != null ? Master.FindControl("ContentPlaceHolder1") : null;
        return (content != null ? content.FindControl("Label1") : FindControl("Label1")) as Label;
    }

    public void LogDebug(string sText)
    {
        GLOBAL.LOGMSG(GetType().Name + " " + sText);
    }

    /// <summary>Writes the job the reader's row names to the log; C_FAILED when the row names none.</summary>
    public int JobLog(OleDbDataReader reader)
    {
        int nJobID = RowJobID(reader);
        if (nJobID == 0)
        {
            return C_FAILED;
        }
        GLOBAL.LOGMSG(String.Format("{0}:{1}", DataAttributes.TICKET, nJobID));
        return C_SUCCESS;
    }

    public void JobLogEx(OleDbDataReader reader, LogType type, string sText)
    {
        GLOBAL.LogMsg(String.Format("{0} {1}:{2} {3}", type, DataAttributes.TICKET, RowJobID(reader), sText));
    }

    private static int RowJobID(OleDbDataReader reader)
    {
        for (int i = 0; i < reader.FieldCount; i++)
        {
            if (String.Compare(reader.GetName(i), "TICKET_NUMBER", StringComparison.OrdinalIgnoreCase) == 0)
            {
                return GLOBAL.GetObjectInt(reader[i]);
            }
        }
        return 0;
    }

    /// <summary>
    /// Calls the stored procedure (a function of the schema) and leaves its rows in CurrentDataReader.
    /// Its arguments are the given ones, else the ones the page gives for it (ProcedureParameters).
    /// </summary>
    public bool OpenDataSet(string sProcedure, OleDbCommand command, OleDbDataReader reader, params DBparams[] parameters)
    {
        CloseDataSet();
        try
        {
            m_conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            m_conn.Open();
            CurrentCommand = new OleDbCommand(sProcedure, m_conn);
            CurrentCommand.CommandType = CommandType.StoredProcedure;
            List<DBparams> list = new List<DBparams>(parameters ?? new DBparams[0]);
            if (list.Count == 0)
            {
                list = ProcedureParameters(sProcedure);
            }
            foreach (DBparams p in list)
            {
                CurrentCommand.Parameters.AddWithValue(p.Name, p.Value ?? DBNull.Value);
            }
            CurrentDataReader = CurrentCommand.ExecuteReader();
            return true;
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg(sProcedure + ": " + ex.Message);
            CloseDataSet();
            return false;
        }
    }

    public bool OpenDataSet(string sProcedure, params DBparams[] parameters)
    {
        return OpenDataSet(sProcedure, CurrentCommand, CurrentDataReader, parameters);
    }

    /// <summary>Calls the procedure on the children of the parent job (ParentJobNumber).</summary>
    public bool OpenDataSetChildren(string sProcedure)
    {
        bool bOK = OpenDataSet(sProcedure, new DBparams("@PARENT_ID", SqlDbType.Int, ParentJobNumber));
        CloseDataSet();
        return bOK;
    }

    /// <summary>The arguments of the page's procedures, in the order the functions take them.</summary>
    protected virtual List<DBparams> ProcedureParameters(string sProcedure)
    {
        return new List<DBparams>();
    }

    protected void CloseDataSet()
    {
        if (CurrentDataReader != null && !CurrentDataReader.IsClosed)
        {
            CurrentDataReader.Close();
        }
        if (m_conn != null && m_conn.State == ConnectionState.Open)
        {
            m_conn.Close();
        }
    }

    protected override void OnUnload(EventArgs e)
    {
        CloseDataSet();
        base.OnUnload(e);
    }
}
