// Constant groups the site's code uses and no file of the first commit defines. Their values follow
// the site's own numbering in GLOBAL.cs: the rights bits (ACCESS_*), the site map native ids
// (SITEMAP_*), the entity type ids (ET_*), and the filter column types of ListFilter.AddColumn
// (0 date, 1 number, 2 text, 3 item list, 4 role, 5 org unit, 6 confirmation status, 7 check box,
// 8 and 9 user lists).

public partial class GLOBAL
{
    // ListFilter column types
    public const int DATES = 0;
    public const int TEXT = 2;
    public const int VT_ITEMTYPE = 3;
    public const int VT_ITEMCATEGORY = 3;
    public const int IDS_ORGUNITS = 5;

    // customer-specific variants, off unless set in web.config (Service sets m_bQuameNo)
    public static bool m_bQuameNo = System.Configuration.ConfigurationManager.AppSettings["QuameNo"] == "1";
    public static bool m_bKomercPoj = System.Configuration.ConfigurationManager.AppSettings["KomercPoj"] == "1";

    public static class enumType { public const int Date = 0, Text = 2, Combo = 3, Role = 4, OrgUnit = 5; }
    public static class enumGUI { public const int UserList = SITEMAP_Users, UserUpdate = SITEMAP_Users, TemplateList = SITEMAP_Templates, Archive = SITEMAP_Archive; }
    public static class enumRight { public const int View = ACCESS_SELECT, Insert = ACCESS_INSERT, Delete = ACCESS_DELETE, Update = ACCESS_UPDATE; }
    public static class enumUser { public const int Active = 1; }
    public static class enumItemType { public const int User = ET_User; }
    public static class itemtypes { public const int Customer = ET_Customer; }
    public static class Permission { public const int ReadP = ACCESS_SELECT, WriteP = ACCESS_INSERT, DeleteP = ACCESS_DELETE; }
    public static class AccessType { public const int Modify = ACCESS_UPDATE; }
    public static class AssetTypes { public const int pohled = 0; }
    public static class Objects { public const int ListView = 0; }
    // TRule.RULE_FLAGS: what a rule does when it fires
    public static class RULE_FLAGS
    {
        public const int SEND_MAIL_TO_USER = 1, SEND_MAIL_TO_ADMIN = 2, SEND_MAIL_TO_TEAM = 4, SEND_MAIL_TO_DEPARTMENT = 1024,
            SEND_MAIL_TO_CREATOR = 16, ADD_TICKET = 32, SET_TICKET = 64, ATTACHMENT_DESCRIPTION_EMAIL = 128;
    }
    // TConfirmDef.CONFIRMDEF_FLAGS / TConfirm.CONFIRM_FLAGS: notifications sent (bits 32, 64, 256 as ConfirmDef.aspx sets them)
    public static class CONFIRM
    {
        public const int CONFIRMATION_REQUIRED_NOTIFY = 8, OUTCOME_NOTIFY = 16, CONFIRMED_NOTIFY = 32, NOT_REQUIRED_NOTIFY = 64,
            CONFIRMATION_DUE_TIME_NOTIFY = 256, SELF_AUTO_CONFIRM = 512;
    }
    // TConfirm.CONFIRM_FLAGS & 7: the state of a confirmation (1 to confirm, 2 confirmed, 4 rejected)
    public static class CONFIRM_STATUS { public const int REQUIRED = 1, CONFIRMED = 2, NOT_REQUIRED = 4; }
    public static class ENTITYTYPE { public const int TICKET = ET_Ticket, ORDER = ET_Order, COMMENT = ET_Comment, ATTACHMENT = ET_Attachment; }
    public static class ENTITY_TYPE { public const int ENT_TICKET = ET_Ticket, ENT_JOB = ET_Job, ENT_CUSTOMER = ET_Customer, ENT_USER = ET_User, ENT_TEAM = ET_Team, ENT_ORDER = ET_Order; }
    // TLoggingAction.LOGGINGACTION_FLAGS
    public static class LOG_ACTION { public const int INSERT = 1, UPDATE = 2, DELETE = 4; }
    public static class EntitylinkFlag { public const int Order = ET_Order; }
    public static class EntitylinkEntityType { public const int Ticket = ET_Ticket; }
    public static class AssetState { public const int Default = 0, Current = ASSET_STATUS_USE; }
    public static class AssetShareType { public const int Full = 1; }
    public static class LEVEL { public const int DEPARTMENT_ADMIN = 2; }
    // TUser.USER_TYPE_ID kinds
    public static class USER_TYPE { public const int HELPDESK = 1, ANONYMOUS = 2; }
    public static class CATEGORY { public const int HARDWARE = 1; }

    // column names of the typed data sets of the user, team, department, customer and attachment tables
    public const string mTableUsers = "TUser", mTableTeamMembers = "TTeamMember", mTableDepartmentMembers = "TDepartmentMember",
        mTableCustomers = "TCustomer", mTableAttachments = "TAttachment";
    public const string mDatasetUsers_User_ID = "USER_ID", mDatasetUsers_User_Username = "USER_USERNAME", mDatasetUsers_User_Password = "USER_PASSWORD",
        mDatasetUsers_User_Name = "USER_NAME", mDatasetUsers_User_Surname = "USER_SURNAME", mDatasetUsers_User_Email = "USER_EMAIL",
        mDatasetUsers_User_Phone = "USER_PHONE", mDatasetUsers_User_Note = "USER_NOTE", mDatasetUsers_User_Status = "USER_STATUS",
        mDatasetUsers_User_Flags = "USER_FLAGS", mDatasetUsers_User_Role_ID = "USER_ROLE_ID", mDatasetUsers_User_OrgUnit_ID = "USER_ORGUNIT_ID",
        mDatasetUsers_User_Customer_ID = "USER_CUSTOMER_ID", mDatasetUsers_User_Type_ID = "USER_TYPE_ID", mDatasetUsers_User_Number = "USER_NUMBER",
        mDatasetUsers_User_Department = "USER_DEPARTMENT", mDatasetUsers_User_Profession = "USER_PROFESSION",
        mDatasetUsers_User_AwayUntil_Date = "USER_AWAYUNTIL_DATE", mDatasetUsers_User_Item1 = "USER_ITEM1", mDatasetUsers_User_Item2 = "USER_ITEM2",
        mDatasetUsers_User_Item3 = "USER_ITEM3", mDatasetUsers_User_Item4 = "USER_ITEM4";
    public const string mDatasetTeamMembers_TeamMember_Team_ID = "TEAMMEMBER_TEAM_ID", mDatasetTeamMembers_TeamMember_User_ID = "TEAMMEMBER_USER_ID",
        mDatasetTeamMembers_TeamMember_Flags = "TEAMMEMBER_FLAGS", mDatasetTeamMembers_TeamMember_Date = "TEAMMEMBER_DATE";
    public const string mDatasetDepartmentMembers_DepartmentMember_Department_ID = "DEPARTMENTMEMBER_DEPARTMENT_ID",
        mDatasetDepartmentMembers_DepartmentMember_User_ID = "DEPARTMENTMEMBER_USER_ID",
        mDatasetDepartmentMembers_DepartmentMember_Flags = "DEPARTMENTMEMBER_FLAGS", mDatasetDepartmentMembers_DepartmentMember_Date = "DEPARTMENTMEMBER_DATE";
    public const string mDatasetCustomers_Customer_ID = "CUSTOMER_ID", mDatasetCustomers_Customer_Name = "CUSTOMER_NAME";
    public const string mDatasetAttachments_Attachment_ID = "ATTACHMENT_ID", mDatasetAttachments_Attachment_EntityTypeFlag = "ATTACHMENT_ENTITYTYPE_FLAG",
        mDatasetAttachments_Attachment_EntityID = "ATTACHMENT_ENTITY_ID";
    public const string mDatasetRoles_Role_ID = "ROLE_ID", mDatasetRoles_Role_Name = "ROLE_NAME";
    public const string mDatasetOrgUnits_OrgUnit_ID = "ORGUNIT_ID", mDatasetOrgUnits_OrgUnit_Name = "ORGUNIT_NAME";
    public const string mDatasetItemTypes_ItemType_ID = "ITEMTYPE_ID", mDatasetItemTypes_ItemType_Name = "ITEMTYPE_NAME";

    // mixed group: entity types, member flags, archive flag, rights
    public static class GenderEnum
    {
        public const int eArchive = ACCESS_SELF, eEdit = ET_Job, eJob = ET_Job, eUser = ET_User, eTeam = ET_Team,
            eAnnouncement = ET_Announcement, eSiteMap_Customers = SITEMAP_Customers,
            eTeamMemberLeader = 1, eDepartmentMemberLeader = 1, eJobArchive = 256, eStatusClosed = 4;
    }
    public static class ENTITYTYPE_FLAGS { public const int ENTITYTYPE_TICKET = ET_Ticket, ENTITYTYPE_JOB = ET_Job, ENTITYTYPE_EMAIL = ET_Email; }
    public static class TICKETFLAGS { public const int TICKETFLAGS_ARCHIVED = 256; }
    // limits of a role (TRoleAccess.ROLEACCESS_FLAGS)
    public static class USERFLAGS { public const int USERFLAGS_WEBACCESS = ACCESS_SELF, USERFLAGS_VIEW_TEAM_JOBS = ACCESS_TEAM, USERFLAGS_VIEW_DEPT_JOBS = ACCESS_DEPARTMENT; }
    // TItemStatus ids of the new and in-progress states
    public static class ITEMSTATUS_FLAGS { public const int ITEMSTATUS_NEW = 1, ITEMSTATUS_INPROGRESS = 2; }
    // TConfirm.CONFIRM_FLAGS outcome bits
    public static class CFF { public const int Accepted = 2, Rejected = 4; }
    // TTeamMember.TEAMMEMBER_FLAGS
    public static class TMM { public const int Leader = 1; }
}

public static class COLUMN_TYPES
{
    public const int COLUMN_TYPE_DATE = 0, COLUMN_TYPE_TEXT = 2, COLUMN_TYPE_COMBO = 3, COLUMN_TYPE_ORGUNIT = 5,
        COLUMN_TYPE_CONFIRM = 6, COLUMN_TYPE_ADMINID = 8, COLUMN_TYPE_USERID = 9;
}
public static class COLUMNTYPE { public const int TEXT = 2, COMMAND = 4; }
public static class FColType { public const int ColType_Date = 0, ColType_Text = 2, ColType_OrgUnit = 5, ColType_CheckBox = 7; }
public static class CListFilter2 { public const int TEXT = 2, COMBO = 4, FILTERTEAMMEMBERS = GLOBAL.ET_Team; }
public static class COLUMN_FLAGS { public const int ARCHIVE = GLOBAL.ET_User; }
// site map entries
public static class ACTION { public const int TICKETS = GLOBAL.SITEMAP_Tickets, TICKETS_ARCHIVE = GLOBAL.SITEMAP_Archive, FAQ = GLOBAL.SITEMAP_FAQ, VIEWS = GLOBAL.SITEMAP_General; }
public static class SITEMAP { public const int ANNOUNCEMENTS = GLOBAL.SITEMAP_Announcements; }
public static class ObjectPage { public const int SettingsDisplay = GLOBAL.SITEMAP_General; }
public static class MENU { public static class ACTION_ID { public const int TICKETS = GLOBAL.SITEMAP_Tickets; } }
public static class EN
{
    public static class PAGE { public const int REPORT_USER_ANSWER = GLOBAL.SITEMAP_ReportAnswersByUser; }
    public static class ACCESS { public const int FULL = GLOBAL.ACCESS_FULL; }
}
public static class Constants
{
    public static class SectionTypes
    {
        public const int SECTION_DATABASE_TICKETS_ARCHIVE = GLOBAL.SITEMAP_Archive, SECTION_DATABASE_JOBS_ARCHIVE = GLOBAL.SITEMAP_Archive,
            SECTION_DATABASE_ORDERS_ARCHIVE = GLOBAL.SITEMAP_Archive, SECTION_DATABASE_EMAILS_ARCHIVE = GLOBAL.SITEMAP_Archive;
    }
    public static class AccessLevel { public const int Show = GLOBAL.ACCESS_SELECT; }
}
// entity types of comments (TComment.COMMENT_ENTITYTYPE_FLAG)
public static class TComment { public static class ENTITY_TYPE { public const int ENTITY_TICKET = GLOBAL.ET_Ticket; } }
public static class COMMENTENTITYTYPE_FLAG
{
    public static class CCommentTypes { public const int TICKET = GLOBAL.ET_Ticket, FAQ = GLOBAL.ET_Faq, CONFIRM = GLOBAL.ET_Order; }
}
// TOrder confirmation state (ORDER_FLAGS)
public static class FLAGS_CONFIRM { public const int FLAGS_CONFIRM_ORDERNEW = 1, FLAGS_CONFIRM_PARTIAL = 2, FLAGS_CONFIRM_ORDERCOMPLETE = 4; }
public static class SECURITY_ROLES { public const int ROLE_FILTER_SAVE = GLOBAL.ACCESS_UPDATE; }
public static class ImportData { public static class CSearchOptions { public const int OPERATORS1 = GLOBAL.ET_Announcement; } }
public static class ROLEACCESS { public const int ACCESSDATA = GLOBAL.ACCESS_SELECT, ACCESSCREATE = GLOBAL.ACCESS_INSERT; }
public static class ITEM { public const int DOWNLOAD = GLOBAL.ET_Download; }
public static class ITEMTYPE { public const int DOWNLOAD = GLOBAL.ET_Download; }
public static class ITEMCATEGORY { public const int DOWNLOAD = GLOBAL.ET_Download; }
public static class CUSTOMER_TYPE { public const int ANONYMOUS = 0; }
public static class USER_ISOWNER { public const int CUSTOMER = 0; }
public static class USER_TYPE { public const int ANONYMOUS = GLOBAL.USER_TYPE.ANONYMOUS; }
public static class APConsts
{
    public static class PROFILE { public const int ADMIN_EMAIL = 0; }
    // site map entries guarding the entities
    public static class ENTITYTYPE { public const int TICKET = GLOBAL.SITEMAP_Tickets, EMAIL = GLOBAL.SITEMAP_Emails, JOB = GLOBAL.SITEMAP_Jobs, FAQ = GLOBAL.SITEMAP_FAQ; }
    public static class RIGHTS { public const int DELETE = GLOBAL.ACCESS_DELETE, UPDATE = GLOBAL.ACCESS_UPDATE; }
    // TEmail.EMAIL_FLAGS: 1 received (can be answered), 2 sent; a new e-mail starts at 0
    public static class EMAILFLAGS { public const int EMAILFLAGS_UNREAD = 0, EMAILFLAGS_REPLY = 1, EMAILFLAGS_SEND = 2, EMAILFLAGS_FORWARD = 4, EMAILFLAGS_OUTBOX = 16; }
    // TTemplate.TEMPLATE_NATIVEID of the reply templates
    public static class TEMPLATE { public const int REPLY_GENERIC_LORRAVIO = 5, REPLY_PODPORA_SELRIRO = 6; }
}
public static class Enums
{
    public static class Modules { public const int Users = GLOBAL.SITEMAP_Users; }
    public static class Permissions { public const int Read = GLOBAL.ACCESS_SELECT, Create = GLOBAL.ACCESS_INSERT, Update = GLOBAL.ACCESS_UPDATE, Checkbox12 = GLOBAL.ACCESS_SELF; }
    public static class ItemFlags { public const int User = GLOBAL.ET_User; }
    public static class UserStatusFlags { public const int Active = 1; }
}
namespace HelpDesk
{
    public static class Settings { public const string LANGUAGE = "Language"; }
}
// Support add-in (Support.aspx): AddUser's role of a web-posted user (the end-user role)
public static class User_Statuses { public const int LDAP = GLOBAL.ROLE_ENDUSER; }
// AddUser's USER_FLAGS of a web-posted user: 1, as Service gives users made from received mail (no bit 2, no helpdesk login)
public static class User_Types { public const int Customer = GLOBAL.USER_TYPE.HELPDESK; }
// TAssetType id of the IP phone the Support add-in orders (seed: the TalroDor device type)
public static class Certificates { public const int IPPhone = GLOBAL.ASSETTYPE_TALRODORDEVICE; }
// TAsset.ASSET_STATUS of an ordered asset
public static class Asset_Statuses { public const int Ordered = GLOBAL.ASSET_STATUS_ORDER; }
// TAttributeType NATIVEIDs of the IP phone's attributes (seed: shared with the TalroDor device type)
public static class Attribute_Types { public const int MAC_Address = 51, Server_WWW = 49, VoiceMail_Number = 50; }
// TEntityLink entity type of a ticket
public static class Entities { public const int TICKET_ENTITY = GLOBAL.ET_Ticket; }
// TEntityLink entity type of the device (asset) linked to a ticket
public static class Link_Types { public const int Device = GLOBAL.ET_Asset; }
// TAssetShare.ASSETSHARE_FLAGS: the "Owner" value 1 of the share types (attribute type native 35)
public static class Share_Types { public const int Owner = 1; }
