/*
 * Carries seven values for one result: EntityType and EntityID, ParentEntityType and
 * ParentEntityID, Header, Body and OrgUnitID. Each value is exposed through a plain get/set
 * property with no checks.
 */
using System.Web;

public class CSearchResult
{
    private int _EntityType;
    private int _EntityID;
    private int _ParentEntityType;
    private int _ParentEntityID;
    private string _Header;
    private string _Body;
    private int _OrgUnitID;

    /// <summary>
    /// Until they are set, the ints stay 0 and Header and Body stay null.
    /// </summary>
    public CSearchResult()
    {
    }

    public int EntityType
    {
        get { return _EntityType; }
        set { _EntityType = value; }
    }

    public int EntityID
    {
        get { return _EntityID; }
        set { _EntityID = value; }
    }

    public int ParentEntityType
    {
        get { return _ParentEntityType; }
        set { _ParentEntityType = value; }
    }

    public int ParentEntityID
    {
        get { return _ParentEntityID; }
        set { _ParentEntityID = value; }
    }

    public string Header
    {
        get { return _Header; }
        set { _Header = value; }
    }

    public string Body
    {
        get { return _Body; }
        set { _Body = value; }
    }

    public int OrgUnitID
    {
        get { return _OrgUnitID; }
        set { _OrgUnitID = value; }
    }
}
