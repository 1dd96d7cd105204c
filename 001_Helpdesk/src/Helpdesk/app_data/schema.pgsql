-- Schema of the cn helpdesk site (PostgreSQL dialect), taken from the SQL in the site's code
-- and the LINQ to SQL maps in Code/LingDB. Loaded after the SQL Server stand-in's compat.pgsql.
-- Flags that the code compares with 0/1 are integers; dates are timestamps.

-- Users, roles, departments ---------------------------------------------------------------
CREATE TABLE users_users (
    uid             serial PRIMARY KEY,
    username        varchar(100) NOT NULL,
    password        varchar(200),            -- upper-case MD5 hex, as UsersHelper stores and compares it
    displayname     varchar(100),
    department      varchar(200),
    oudept          varchar(500),
    email           varchar(200),
    tel             varchar(100),
    mobile          varchar(100),
    fax             varchar(100),
    office          varchar(100),
    title           varchar(100),
    staffcode       varchar(100),
    avtor           varchar(300) DEFAULT 'images/avtor.jpg',
    sex             varchar(10),
    intro           text,
    color           varchar(20),
    unionid         varchar(200),
    ismgr           integer DEFAULT 0,
    issec           integer DEFAULT 0,
    isstaff         integer DEFAULT 0,
    isenable        integer DEFAULT 1,
    createdate      timestamp DEFAULT now(),
    lastlogin       timestamp,
    logintimes      integer DEFAULT 0
);
CREATE INDEX ix_users_users_username ON users_users (username);

CREATE TABLE users_roles (
    roleid          serial PRIMARY KEY,
    rolename        varchar(100) NOT NULL,
    issystem        integer DEFAULT 0,
    intro           varchar(500)
);

CREATE TABLE users_usersinroles (
    id              serial PRIMARY KEY,
    uid             integer NOT NULL,
    rolename        varchar(100) NOT NULL
);
CREATE INDEX ix_users_usersinroles_uid ON users_usersinroles (uid);

CREATE TABLE users_dept (
    id              serial PRIMARY KEY,
    catname         varchar(200),
    parentid        integer DEFAULT 0,
    orderid         integer DEFAULT 0
);

CREATE TABLE users_getpwd (
    id              serial PRIMARY KEY,
    uid             integer NOT NULL,
    display         integer NOT NULL,        -- the code mailed to the user
    createdate      timestamp DEFAULT now()
);

-- Tickets ---------------------------------------------------------------------------------
CREATE TABLE helphesk_categories (
    id              serial PRIMARY KEY,
    catname         varchar(200) NOT NULL,
    parentid        integer DEFAULT 0,
    orderid         integer DEFAULT 0,
    levels          integer DEFAULT 1,
    uids            varchar(2000) DEFAULT ';',   -- ";12;15;" supporters of the category
    usernames       varchar(2000) DEFAULT ';'    -- ";ann;bob;" their user names
);

CREATE TABLE helpdesk_lists (
    id                      serial PRIMARY KEY,
    title                   varchar(500),
    contents                text,
    priority                varchar(50),
    status                  varchar(50) DEFAULT 'unsolved',
    processstatus           integer DEFAULT 0,
    method                  varchar(200),
    category1id             integer,
    category1name           varchar(200),
    category2id             integer,
    category2name           varchar(200),
    category3id             integer,
    category3name           varchar(200),
    contactname             varchar(100),
    contactdept             varchar(200),
    contacttel              varchar(100),
    contactemail            varchar(200),
    assettag                varchar(200),
    serial                  varchar(200),
    os                      varchar(200),
    pcname                  varchar(200),
    ip                      varchar(100),
    bit32                   varchar(50),
    usercheck               varchar(200),
    ie                      varchar(100),
    mainboardserialno       varchar(200),
    mainboardmanufacturer   varchar(200),
    attachments             varchar(2000),
    uid                     integer,
    username                varchar(100),
    email                   varchar(200),
    createdate              timestamp DEFAULT now(),
    sladate                 timestamp,
    assignuid               integer,
    handleid                integer,
    handleby                varchar(100),
    handledate              timestamp,
    starttime               timestamp,
    hour                    numeric(10,2),  -- hours spent
    isclose                 integer DEFAULT 0,
    closeby                 varchar(100),
    closedate               timestamp
);
CREATE INDEX ix_helpdesk_lists_uid ON helpdesk_lists (uid);

CREATE VIEW v_tickets AS SELECT * FROM helpdesk_lists;

CREATE TABLE helplist_reply (
    id              serial PRIMARY KEY,
    ticketid        integer NOT NULL,
    contents        text,
    replydate       timestamp DEFAULT now(),
    replyuser       varchar(100),
    replyuserid     integer,
    userrole        varchar(50)
);
CREATE INDEX ix_helplist_reply_ticketid ON helplist_reply (ticketid);

CREATE TABLE helpdesk_assigntome (
    id              serial PRIMARY KEY,
    tid             integer NOT NULL,
    fromuid         integer,
    fromusername    varchar(100),
    touid           integer,
    tousername      varchar(100),
    isread          integer DEFAULT 0,
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_iassign (
    id              serial PRIMARY KEY,
    tid             integer NOT NULL,
    fromuid         integer,
    fromusername    varchar(100),
    touid           integer,
    tousername      varchar(100),
    isread          integer DEFAULT 0,
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_logs (
    id              serial PRIMARY KEY,
    types           varchar(200),
    title           varchar(1000),
    contents        text,
    createdate      timestamp DEFAULT now()
);

-- Knowledge base, news, search keys -------------------------------------------------------
CREATE TABLE helpdesk_kbcategory (
    id              serial PRIMARY KEY,
    catname         varchar(200) NOT NULL,
    parentid        integer DEFAULT 0,
    orderid         integer DEFAULT 0,
    note            varchar(500)            -- roles allowed to read, e.g. "adminonly"
);

CREATE TABLE helpdesk_kbase (
    id              serial PRIMARY KEY,
    kcatid          integer,
    title           varchar(500),
    keyword         varchar(500) DEFAULT '',
    intro           text DEFAULT '',
    contents        text,
    author          varchar(100),
    attachments     varchar(2000),
    createdate      timestamp DEFAULT now(),
    updatedate      timestamp DEFAULT now(),
    updatetime      timestamp DEFAULT now(),
    click           integer DEFAULT 0,
    good            integer DEFAULT 0
);

CREATE TABLE helpdesk_searchkey (
    id              serial PRIMARY KEY,
    keyword         varchar(200) NOT NULL,
    count           integer DEFAULT 0
);

CREATE TABLE helpdesk_newscat (
    id              serial PRIMARY KEY,
    catname         varchar(200),
    url             varchar(500),
    orderid         integer DEFAULT 0
);

CREATE TABLE helpdesk_news (
    id              serial PRIMARY KEY,
    catid           integer,
    title           varchar(500),
    contents        text,
    author          varchar(100),
    istop           integer DEFAULT 0,
    click           integer DEFAULT 0,
    createdate      timestamp DEFAULT now()
);

-- News of the old portal page helpdesk/news_list.aspx (its SqlDataSource reads website_news).
CREATE TABLE website_news (
    id              serial PRIMARY KEY,
    title           varchar(500),
    username        varchar(100),
    postdate        timestamp DEFAULT now(),
    image           varchar(1000),
    contents        text,
    link_1          varchar(1000),
    link_2          varchar(1000),
    link_3          varchar(1000),
    link_4          varchar(1000)
);

-- PCs (inventory) -------------------------------------------------------------------------
CREATE TABLE helpdesk_pc (
    id                      serial PRIMARY KEY,
    pcname                  varchar(200),
    assettag                varchar(200),
    serial                  varchar(200),
    spec                    varchar(200),
    os                      varchar(200),
    office                  varchar(200),
    mainboardserialno       varchar(200),
    mainboardmanufacture    varchar(200),
    cpu                     varchar(200),
    mem                     varchar(100),
    harddisk                varchar(500),
    ip                      varchar(100),
    mac                     varchar(200),
    dept                    varchar(500),
    enduser                 varchar(100),
    loginname               varchar(100),
    display                 varchar(200),
    usetype                 varchar(100),
    usestatus               varchar(100),
    storeplace              varchar(200),
    buydate                 timestamp DEFAULT '1900-01-01',   -- 1900-01-01: none
    expiredate              timestamp DEFAULT '1900-01-01',
    prezver1                varchar(200),
    prezver2                varchar(200),
    note                    text,
    createdate              timestamp DEFAULT now()
);

CREATE VIEW v_pc AS
    SELECT id, pcname, assettag, spec AS sepc, serial, dept AS deptname, enduser, usetype, usestatus, os, note
    FROM helpdesk_pc;

CREATE TABLE helpdesk_pc_param (
    id              serial PRIMARY KEY,
    paramname       varchar(200) NOT NULL,
    parentname      varchar(200),
    types           varchar(100) NOT NULL,
    orderid         integer DEFAULT 0
);

CREATE TABLE helpdesk_pc_details (
    id              serial PRIMARY KEY,
    pcid            integer NOT NULL,
    types           varchar(100),
    pname           varchar(200),
    pvalue          varchar(2000)
);

CREATE TABLE helpdesk_pc_asset (
    id              serial PRIMARY KEY,
    assetname       varchar(200),
    manufacture     varchar(200),
    serialno        varchar(200),
    buydate         timestamp,
    expiredate      timestamp,
    types           varchar(100),
    usestatus       varchar(100),
    storein         varchar(200),
    prev1           varchar(200),
    prev2           varchar(200),
    notes           text,
    opuser          varchar(100),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_software (
    id              serial PRIMARY KEY,
    softwarename    varchar(200),
    manufacture     varchar(200),
    serialno        varchar(200),
    types           varchar(100),
    buydate         timestamp,
    prev1           varchar(200),
    prev2           varchar(200),
    notes           text,
    opuser          varchar(100),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_repairlist (
    id              serial PRIMARY KEY,
    assettype       varchar(100),
    assetname       varchar(200),
    repairmethod    varchar(1000),
    opuser          varchar(100),
    opdate          timestamp DEFAULT now(),
    note            text,
    tid             varchar(50)
);

CREATE TABLE helpdesk_scanlist (
    id              serial PRIMARY KEY,
    pcname          varchar(200),
    loginname       varchar(100),
    softwarename    varchar(500),
    version         varchar(200),
    publisher       varchar(200),
    scandate        date DEFAULT current_date
);

-- Software found by the login scan, listed by helpdesk/pc_login_scan_software_export.aspx
-- (its SqlDataSource reads nethard_code; the grid shows every column).
CREATE TABLE nethard_code (
    id              serial PRIMARY KEY,
    code            varchar(200),
    pcname          varchar(200),
    loginname       varchar(100),
    softwarename    varchar(500),
    version         varchar(200),
    publisher       varchar(200),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_loginscan_hardware (
    id                          serial PRIMARY KEY,
    pcname                      varchar(200),
    loginname                   varchar(100),
    os_caption                  varchar(200),
    os_totalvirtualmemorysize   varchar(100),
    processor                   varchar(200),
    processorcount              varchar(50),
    bios                        varchar(200),
    bios_manufacturer           varchar(200),
    bios_serialnumber           varchar(200),
    board_manufacturer          varchar(200),
    board_serialnumber          varchar(200),
    ip                          varchar(200),
    mac                         varchar(500),
    disks                       varchar(1000),
    createdate                  timestamp DEFAULT now()
);

-- Assets -----------------------------------------------------------------------------------
CREATE TABLE helpdesk_asset (
    id              serial PRIMARY KEY,
    name            varchar(200),
    code            varchar(200),
    fincode         varchar(200),
    catname         varchar(200),
    usetype         varchar(100),
    usestatus       varchar(100),
    spec            varchar(200),
    maker           varchar(200),
    cpu             varchar(200),            -- shown by m/pc_detail
    mem1            varchar(100),
    mem2            varchar(100),
    harddisk1       varchar(100),
    harddisk2       varchar(100),
    serial          varchar(200),
    enduser         varchar(100),
    displayname     varchar(100),
    dept            varchar(500),
    storeplace      varchar(200),
    supplyname      varchar(200),
    contactname     varchar(100),
    contacttel      varchar(100),
    purchasedate    timestamp,
    expiredate      timestamp,
    amount          numeric(18,2),
    purchasenote    varchar(2000),
    purchaselogs    text DEFAULT '',
    lastpddate      timestamp,
    lastpdusername  varchar(100),
    lastpdresult    varchar(100),
    lastpdnote      varchar(2000),
    lastpdlogs      text DEFAULT '',
    ip              varchar(200),
    mac             varchar(500),
    os              varchar(200),
    os_name         varchar(200),
    os_installdate  varchar(100),
    os_mem          varchar(100),
    os_windir       varchar(200),
    os_version      varchar(100),
    os_serial       varchar(200),
    os_disk         varchar(200),
    os_diskfree     varchar(200),
    cpu_name        varchar(200),
    cpu_maker       varchar(200),
    cpu_num         varchar(50),
    cs_maker        varchar(200),
    cs_model        varchar(200),
    board_name      varchar(200),
    board_maker     varchar(200),
    board_version   varchar(200),
    board_serial    varchar(200),
    bios_name       varchar(200),
    bios_maker      varchar(200),
    bios_serial     varchar(200),
    bios_smversion  varchar(200),
    scandate        timestamp,
    attachments     varchar(2000),
    note            text DEFAULT '',
    isclose         integer DEFAULT 0,
    opname          varchar(100),
    opdate          timestamp DEFAULT now(),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_asset_logs (
    id              serial PRIMARY KEY,
    pcid            integer,
    pcname          varchar(200),
    code            varchar(200),
    pjname          varchar(200),
    pjcode          varchar(200),
    optype          varchar(100),
    opdate          timestamp DEFAULT now(),
    contents        text,
    opuser          varchar(100)
);

CREATE TABLE helpdesk_asset_param (
    id              serial PRIMARY KEY,
    paramname       varchar(200) NOT NULL,
    types           varchar(100) NOT NULL,
    orderid         integer DEFAULT 0
);

CREATE TABLE helpdesk_asset_pj (
    id              serial PRIMARY KEY,
    assetname       varchar(50),
    assettag        varchar(200),
    serial          varchar(50),
    types           varchar(50),
    pjcat           varchar(100),
    usetype         varchar(100),
    enduser         varchar(50),
    displayname     varchar(50),
    staffcode       varchar(100),
    dept            varchar(500),
    storeplace      varchar(50),
    belongto        varchar(50),
    pcid            integer,
    pcassettag      varchar(150),
    usestatus       varchar(50),
    buydate         timestamp,
    expiredate      timestamp,
    supplyname      varchar(50),
    note            varchar(3000) DEFAULT '',
    lastopusername  varchar(50),
    opusername      varchar(50),
    lastopdate      timestamp,
    opdate          timestamp,
    attachments     varchar(2000),
    discardreason   varchar(500),
    discarddate     timestamp,
    money           varchar(50)
);

CREATE TABLE helpdesk_asset_software (
    id              serial PRIMARY KEY,
    softwarename    varchar(50),
    supplyname      varchar(200),
    serial          varchar(50),
    types           varchar(50),
    belongto        varchar(50),
    enduser         varchar(50),
    displayname     varchar(100),
    staffcode       varchar(50),
    dept            varchar(500),
    version         varchar(50),
    limitedusers    varchar(50),
    buydate         timestamp,
    expiredate      timestamp,
    contactname     varchar(50),
    contacttel      varchar(50),
    money           varchar(50),
    lng             varchar(500),
    os              varchar(500),
    db              varchar(500),
    note            varchar(500),
    attachments     varchar(2000),
    opdate          timestamp DEFAULT now(),
    opname          varchar(100),
    opuid           integer
);

CREATE TABLE helpdesk_asset_ck_lists (
    id              serial PRIMARY KEY,
    optype          varchar(50),
    orderno         varchar(100),
    lydisplayname   varchar(100),
    lydept          varchar(500),
    lyloginname     varchar(100),
    note            varchar(2000),
    opname          varchar(100),
    createdate      timestamp DEFAULT now(),
    cdate           timestamp DEFAULT now()
);

CREATE TABLE helpdesk_asset_ck_details (
    guid2           uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    proid           integer,
    proname         varchar(50),
    procode         varchar(50),
    num             numeric(18,2),
    spec            varchar(50),
    unit            varchar(50),
    intro           varchar(500),
    sid             integer,
    keyuser         varchar(50),
    usetype         varchar(100),
    amount          varchar(100),
    purchasedate    varchar(100)
);

CREATE TABLE helpdesk_pd_lists (
    id              serial PRIMARY KEY,
    name            varchar(200),
    begintime       timestamp,
    endtime         timestamp,
    opname          varchar(100),
    note            varchar(2000),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_pd_detail (
    guid            uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    sid             integer NOT NULL,
    name            varchar(200),
    code            varchar(200),
    fincode         varchar(200),
    usestatus       varchar(100),
    enduser         varchar(100),
    displayname     varchar(100),
    dept            varchar(500),
    scandate        timestamp,
    scanname        varchar(100),
    result          varchar(100),
    note            varchar(2000),
    attachments     varchar(2000),
    ispd            integer DEFAULT 0,
    isprocess       integer DEFAULT 0
);

CREATE TABLE helpdesk_stat_logs (
    id              serial PRIMARY KEY,
    count           integer,
    note            varchar(2000) DEFAULT '',
    date            timestamp DEFAULT now()
);

-- Purchase ---------------------------------------------------------------------------------
CREATE TABLE purchase_categories (
    id              serial PRIMARY KEY,
    catname         varchar(200),
    types           varchar(100),
    parentid        integer DEFAULT 0,
    orderid         integer DEFAULT 0
);

CREATE TABLE purchase_products (
    id              serial PRIMARY KEY,
    catid           integer,
    productname     varchar(300),
    piece           varchar(50),
    price           numeric(18,2),
    orderid         integer DEFAULT 0,
    spec            varchar(200),
    storein         varchar(200),
    note            varchar(500),
    createdate      timestamp DEFAULT now()
);

-- Purchase requests: the columns of ProductHelper's SQL and of the LINQ map together.
CREATE TABLE purchase_session_lists (
    id              serial PRIMARY KEY,
    appusername     varchar(50),
    appdept         varchar(50),
    apptel          varchar(50),
    appemail        text,
    useritname      varchar(50),
    useritemail     varchar(200),
    useritdept      varchar(50),
    isthesame       integer DEFAULT 0,
    reason          text,
    types           varchar(100),
    product         varchar(1000),
    specs           varchar(1000),
    uid             integer,
    username        varchar(100),
    process         integer DEFAULT 0,
    auditstatus     integer DEFAULT 0,
    audituid        integer,
    auditusername   varchar(100),
    auditdate       timestamp,
    opuid           integer,
    opname          varchar(100),
    attachment      varchar(1000),
    canceltext      varchar(200),
    fhnote          varchar(500),
    sapid           varchar(50),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE purchase_sessiondetails (
    id              serial PRIMARY KEY,
    sid             integer,
    catname         varchar(200),
    productname     varchar(300),
    number          numeric(18,2),
    intro           varchar(500),
    appuid          integer,
    appuname        varchar(100),
    cat1id          integer,
    cat1name        varchar(200),
    cat2id          integer,
    cat2name        varchar(200),
    product_id      integer,
    product_name    varchar(50),
    spec            varchar(50),
    piece           varchar(50),
    requiredate     varchar(50),
    price           numeric(18,2),
    keyuser         varchar(50),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE purchase_storeindetails (
    id              serial PRIMARY KEY,
    sid             integer,
    catid           integer,
    catname         varchar(200),
    productid       integer,
    productname     varchar(300),
    number          numeric(18,2),
    spec            varchar(200),
    piece           varchar(50),
    intro           varchar(500),
    appuid          integer,
    appuname        varchar(100),
    totalprice      numeric(18,2),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_purchase_supply (
    id              serial PRIMARY KEY,
    supplyname      varchar(500),
    contactname     varchar(50),
    contacttel      varchar(500),
    contactemail    varchar(500),
    bankname        varchar(500),
    bankno          varchar(200),
    idcode          varchar(50),
    note            varchar(500),
    opname          varchar(100),
    fax             varchar(100),
    opuid           integer
);

CREATE TABLE helpdesk_purchase_pro (
    id              serial PRIMARY KEY,
    name            varchar(300),
    catid           integer,
    fm              varchar(200),
    spec            varchar(200),
    price           numeric(18,2),
    unit            varchar(50),
    note            varchar(500),
    brand           varchar(200),
    opuid           integer,
    opname          varchar(50)
);

-- Surveys / votes ---------------------------------------------------------------------------
CREATE TABLE survery_defineactive (
    id              serial PRIMARY KEY,
    title           varchar(500),
    intro           text,
    begintime       timestamp,
    endtime         timestamp,
    ispublic        integer DEFAULT 0,      -- 1 once 调查审批与管理 (survery_mgr) approves it
    allowmultivote  integer DEFAULT 0,
    createdate      timestamp DEFAULT now()
);

CREATE TABLE survery_subjects (
    autoid          serial PRIMARY KEY,
    id              integer,                -- subject number inside the survey
    activeid        integer,
    subject         varchar(1000),
    types           varchar(50),
    bad             varchar(200),
    mid             varchar(200),
    good            varchar(200),
    coin            numeric(18,2) DEFAULT 0
);

CREATE TABLE survery_options (
    autoid          serial PRIMARY KEY,
    itemid          integer,
    id              integer,                -- the subject it belongs to
    activeid        integer,
    item            varchar(1000)
);

CREATE TABLE survery_lists (
    id              serial PRIMARY KEY,
    uid             integer,
    activeid        integer,
    username        varchar(100),
    dept            varchar(200),
    email           varchar(200),
    mobile          varchar(100),
    ctrl1 text, ctrl2 text, ctrl3 text, ctrl4 text, ctrl5 text,
    ctrl6 text, ctrl7 text, ctrl8 text, ctrl9 text, ctrl10 text,
    ctrl11 text, ctrl12 text, ctrl13 text, ctrl14 text, ctrl15 text,
    ctrl16 text, ctrl17 text, ctrl18 text, ctrl19 text, ctrl20 text,
    ctrl21 text, ctrl22 text, ctrl23 text, ctrl24 text, ctrl25 text,
    ctrl26 text, ctrl27 text, ctrl28 text, ctrl29 text, ctrl30 text,
    createdate      timestamp DEFAULT now()
);

-- Work logs (weekly reports) ----------------------------------------------------------------
CREATE TABLE helpdesk_report (
    id              serial PRIMARY KEY,
    uid             integer,
    username        varchar(100),
    types           varchar(50),
    subject         varchar(500),
    contents        text,
    reportstart     timestamp,
    reportend       timestamp,
    planstart       timestamp,
    planend         timestamp,
    createdate      timestamp DEFAULT now()
);

CREATE TABLE helpdesk_reportdetail (
    id              serial PRIMARY KEY,
    rid             integer NOT NULL,
    types           varchar(50),            -- 'worklog' or 'plan'
    subject         varchar(500),
    contents        text,
    per             varchar(20),
    username        varchar(100),
    createdate      timestamp DEFAULT now()
);

-- Staff, document tree ----------------------------------------------------------------------
CREATE TABLE hr_profiles (
    id              serial PRIMARY KEY,
    name            varchar(100),
    dept            varchar(200),
    joinin          timestamp,
    expireto        timestamp,
    staffstatus     varchar(50)
);

CREATE TABLE kb_cat (
    id              serial PRIMARY KEY,
    pid             integer,
    catname         varchar(200),
    path            varchar(1000),          -- ".1.5.9." ids from the root
    orderid         integer DEFAULT 0,
    isdel           integer DEFAULT 0
);

-- Directory (AD) copies, WeChat Work and DingTalk departments --------------------------------
CREATE TABLE ad_ou (
    id              serial PRIMARY KEY,
    deptname        varchar(200),
    catcode         varchar(200),
    pcatcode        varchar(200),
    fullpath        varchar(1000),
    adpath          varchar(1000),
    orderid         integer DEFAULT 0
);

CREATE VIEW v_ou AS SELECT id, deptname, catcode, pcatcode, fullpath, orderid FROM ad_ou;

CREATE TABLE ad_users (
    id              serial PRIMARY KEY,
    username        varchar(100),
    displayname     varchar(100),
    city            varchar(100),
    office          varchar(100),
    tel             varchar(100),
    fax             varchar(100),
    mobile          varchar(100),
    email           varchar(200),
    title           varchar(100),
    department      varchar(200),
    company         varchar(200),
    oudept          varchar(1000),
    createdate      timestamp DEFAULT now()
);

CREATE TABLE ad_pcs (
    id              serial PRIMARY KEY,
    pcname          varchar(200),
    os              varchar(200),
    whencreated     timestamp,
    lastlogon       timestamp,
    adpath          varchar(1000),
    oudept          varchar(1000)
);

CREATE TABLE qywx_dept (
    id              serial PRIMARY KEY,
    deptid          bigint NOT NULL,
    deptname        varchar(200),
    parentid        bigint DEFAULT 0,
    orderid         bigint DEFAULT 0,
    fullpath        varchar(1000)
);

CREATE TABLE dd_dept (
    id              serial PRIMARY KEY,
    deptid          bigint NOT NULL,
    deptname        varchar(200),
    parentid        bigint DEFAULT 0,
    fullpath        varchar(1000)
);

-- The code and the LINQ maps also name tables as dbo.<table>: the same tables under the
-- SQL Server default schema name (simple views, so they can be written through).
CREATE SCHEMA IF NOT EXISTS dbo;
DO $$
DECLARE r record;
BEGIN
    FOR r IN SELECT c.relname FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
             WHERE n.nspname = current_schema() AND c.relkind IN ('r', 'v')
    LOOP
        EXECUTE format('CREATE OR REPLACE VIEW dbo.%I AS SELECT * FROM %I.%I', r.relname, current_schema(), r.relname);
    END LOOP;
END $$;
