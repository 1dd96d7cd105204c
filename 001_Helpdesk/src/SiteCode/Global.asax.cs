using System;
using System.Web;

// The site's application class (Global.asax): it initialises GLOBAL (settings, registration state,
// lookups) and gives each new session the default org unit and its settings. It also holds the enumerations that the
// entity controls use under the name Global.
public class Global : System.Web.HttpApplication
{
    private static readonly object m_initLock = new object();

    // GLOBAL.Init reads the settings once (again on a new day); web services have no session, so
    // it runs for every request. Requests wait for it: it marks itself done before it has filled
    // the settings (CSettings), and a request that read them half-filled would keep them so.
    protected void Application_BeginRequest(object sender, EventArgs e)
    {
        lock (m_initLock)
        {
            GLOBAL.Init(false);
        }
    }

    protected void Session_Start(object sender, EventArgs e)
    {
        // a new session works in the first org unit until its user signs in (BasePage)
        Session["OrgUnit"] = GLOBAL.m_nDefaultOrgUnitID;
        CSettings.Load();
    }

    // Entity types of TComment.COMMENT_ENTITYTYPE_ID: the entity type ids of GLOBAL.
    public enum CommentEntityType
    {
        Ticket = GLOBAL.ET_Ticket,
        Job = GLOBAL.ET_Job,
        Customer = GLOBAL.ET_Customer,
        User = GLOBAL.ET_User,
        Team = GLOBAL.ET_Team,
        Department = GLOBAL.ET_Department,
        Order = GLOBAL.ET_Order
    }

    // Item types (TItemType.ITEMTYPE_ENTITYTYPE): the entity type ids of GLOBAL.
    public enum ItemTypes
    {
        Comment = GLOBAL.ET_Comment
    }

    // Kinds of access checked by CRoles.ValidateAccess.
    public enum ObjectAccessType
    {
        Access = 0
    }

    public class Rights
    {
        // Site map entries (SITEMAP_NATIVEID) whose rights guard an entity.
        public enum AccessRight
        {
            Tickets = GLOBAL.SITEMAP_Tickets,
            Jobs = GLOBAL.SITEMAP_Jobs,
            Orders = GLOBAL.SITEMAP_Orders,
            Users = GLOBAL.SITEMAP_Users,
            Teams = GLOBAL.SITEMAP_Teams,
            Customers = GLOBAL.SITEMAP_Customers,
            Departments = GLOBAL.SITEMAP_Departments
        }
    }
}

namespace ASP
{
    // The class that ASP.NET compiles from Global.asax; the pages read it as Context.ApplicationInstance.
    public class global_asax : Global
    {
    }
}
