-- Seed data of the cn helpdesk site: one administrator, the roles the code checks, ticket
-- categories and the lists the forms bind to. Loaded after schema.pgsql.
-- The administrator logs in as admin / admin (stored as the upper-case MD5 hex that
-- UsersHelper.Login compares with).

INSERT INTO users_users (username, password, displayname, department, oudept, email, tel, title, isenable)
VALUES ('admin', '21232F297A57A5A743894A0E4A801FC3', 'Administrator', 'IT', '公司/IT', 'admin@localhost', '', 'IT', 1);

INSERT INTO users_roles (rolename, issystem, intro) VALUES
    ('administrators', 1, '系统管理员'),
    ('manager',        1, '经理'),
    ('supervisor',     1, '主管'),
    ('supporter',      1, '技术支持'),
    ('audit',          1, '审批'),
    ('IT operator',    0, 'IT 运维');

INSERT INTO users_usersinroles (uid, rolename)
SELECT uid, 'administrators' FROM users_users WHERE username = 'admin';

INSERT INTO users_dept (catname, orderid) VALUES ('IT', 1), ('行政部', 2), ('财务部', 3);

-- Three levels of ticket categories; the administrator handles all of them.
INSERT INTO helphesk_categories (id, catname, parentid, orderid, levels, uids, usernames) VALUES
    (1, '硬件', 0, 1, 1, ';1;', ';admin;'),
    (2, '软件', 0, 2, 1, ';1;', ';admin;'),
    (3, '网络', 0, 3, 1, ';1;', ';admin;'),
    (4, '电脑', 1, 1, 2, ';1;', ';admin;'),
    (5, '打印机', 1, 2, 2, ';1;', ';admin;'),
    (6, '办公软件', 2, 1, 2, ';1;', ';admin;'),
    (7, '邮件', 2, 2, 2, ';1;', ';admin;'),
    (8, '无线网络', 3, 1, 2, ';1;', ';admin;'),
    (9, '无法开机', 4, 1, 3, ';1;', ';admin;'),
    (10, '卡纸', 5, 1, 3, ';1;', ';admin;'),
    (11, '无法打开', 6, 1, 3, ';1;', ';admin;'),
    (12, '无法收发', 7, 1, 3, ';1;', ';admin;'),
    (13, '无法连接', 8, 1, 3, ';1;', ';admin;');
DO $$ BEGIN PERFORM setval(pg_get_serial_sequence('helphesk_categories', 'id'), 13); END $$;

INSERT INTO helpdesk_kbcategory (catname, parentid, orderid, note) VALUES ('常见问题', 0, 1, '');
INSERT INTO helpdesk_newscat (catname, orderid) VALUES ('公告', 1);
INSERT INTO helpdesk_news (catid, title, contents, author, istop)
VALUES (1, '欢迎使用 Helpdesk', '在这里提交和跟踪您的 IT 问题。', 'admin', 1);
-- Knowledge base categories read by every role and by the support roles only (note: the roles, each ended by ";").
INSERT INTO helpdesk_kbcategory (catname, parentid, orderid, note) VALUES ('使用指南', 0, 2, 'all roles;'), ('内部知识', 0, 3, 'supporter;');
-- Document tree (kb_cat, path = ids from the root).
INSERT INTO kb_cat (pid, catname, path, orderid) VALUES (0, '文档', '.1.', 1), (1, '制度', '.1.2.', 1), (1, '手册', '.1.3.', 2), (3, '网络', '.1.3.4.', 1);

-- An open survey (1900-01-01: no start or end), one vote per user: a single-choice question and a text question.
INSERT INTO survery_defineactive (title, intro, begintime, endtime, ispublic, allowmultivote)
VALUES ('IT 服务满意度调查', '', '1900-01-01', '1900-01-01', 1, 0);
INSERT INTO survery_subjects (id, activeid, subject, types) VALUES (2, 1, '建议', 'TextBox'), (1, 1, '您对 IT 服务满意吗?', 'RadioButtonList');
INSERT INTO survery_options (itemid, id, activeid, item) VALUES (1, 1, 1, '满意'), (2, 1, 1, '一般'), (3, 1, 1, '不满意');

-- Lists of the PC and asset forms (helpdesk_pc_param.types names the list).
INSERT INTO helpdesk_pc_param (paramname, types, orderid) VALUES
    ('在用', 'usestatus', 1), ('在库', 'usestatus', 2), ('调拨', 'usestatus', 3), ('报废', 'usestatus', 4),
    ('台式机', 'usetype', 1), ('笔记本', 'usetype', 2), ('服务器', 'usetype', 3),
    ('Windows 10', 'os', 1), ('Windows 11', 'os', 2), ('Linux', 'os', 3),
    ('标准配置', 'spec', 1), ('高配', 'spec', 2),
    ('Office 2016', 'office', 1), ('Office 365', 'office', 2),
    ('电脑', 'purchase_bigclass', 1), ('耗材', 'purchase_bigclass', 2);
INSERT INTO helpdesk_pc_param (paramname, parentname, types, orderid) VALUES
    ('笔记本', '电脑', 'purchase_smallclass', 1), ('台式机', '电脑', 'purchase_smallclass', 2),
    ('硒鼓', '耗材', 'purchase_smallclass', 1);

INSERT INTO helpdesk_asset_param (paramname, types, orderid) VALUES
    ('损坏', 'discardreason', 1), ('老化', 'discardreason', 2), ('丢失', 'discardreason', 3);

-- Department trees of WeChat Work and DingTalk (the ids the server stand-ins' members carry).
INSERT INTO qywx_dept (deptid, deptname, parentid, orderid, fullpath) VALUES
    (1, '公司', 0, 1, '公司'), (2, 'IT', 1, 1, '公司/IT'), (3, '财务部', 1, 2, '公司/财务部');
INSERT INTO dd_dept (deptid, deptname, parentid, fullpath) VALUES
    (1, '公司', 0, '公司'), (2, 'IT', 1, '公司/IT'), (3, '财务部', 1, '公司/财务部');

-- Lists of the PC inventory forms (resources, software, repairs) and the part form.
INSERT INTO helpdesk_pc_param (paramname, types, orderid) VALUES
    ('显示器', 'assettype', 1), ('打印机', 'assettype', 2), ('网络设备', 'assettype', 3),
    ('办公软件', 'softtype', 1), ('操作系统', 'softtype', 2),
    ('更换配件', 'repairstatus', 1), ('重装系统', 'repairstatus', 2), ('送修', 'repairstatus', 3),
    ('内存', 'pjcat', 1), ('硬盘', 'pjcat', 2),
    ('仓库', 'storeplace', 1), ('机房', 'storeplace', 2),
    ('公司', 'belongto', 1);

-- The inventory plan of the current year (盘点计划: Asset_Schedule → Pc_Pd.aspx?sid=1; m/pcpd.aspx checks against it).
INSERT INTO helpdesk_pd_lists (name, begintime, endtime, opname, note)
VALUES ('年度盘点', date_trunc('year', now()), date_trunc('year', now()) + interval '1 year' - interval '1 day', 'admin', '');

-- Fields of a PC's hardware and software (PC_detail, pc_detailsub.aspx?types=hardware|software).
INSERT INTO helpdesk_pc_param (paramname, types, orderid) VALUES
    ('CPU', 'hardware', 1), ('内存', 'hardware', 2), ('硬盘', 'hardware', 3), ('网卡', 'hardware', 4),
    ('操作系统', 'software', 1), ('办公软件', 'software', 2);

-- PCs as the login scan on the clients reported them (pc_login_scan_hardware.aspx imports them into the PC list).
INSERT INTO helpdesk_loginscan_hardware (pcname, loginname, os_caption, os_totalvirtualmemorysize, processor, processorcount,
    bios_manufacturer, bios_serialnumber, board_manufacturer, board_serialnumber, ip, mac, disks) VALUES
    ('IT-PC-001', 'admin', 'Windows 10 Pro', '16384', 'Intel Core i5-8500', '6', 'Dell Inc.', 'DL8X2Q2', 'Dell Inc.', '0J3C2F', '192.168.1.21', '00:1A:2B:3C:4D:21', 'C: 237 GB'),
    ('FIN-PC-002', 'zhangsan', 'Windows 11 Pro', '8192', 'Intel Core i3-10100', '4', 'Lenovo', 'PF2K9ZLM', 'Lenovo', 'L1M0B1', '192.168.1.35', '00:1A:2B:3C:4D:35', 'C: 476 GB');

-- Knowledge base articles (the site has no page that writes them): one for every role, one for the support roles,
-- and an outdated one for the manager to move and delete.
INSERT INTO helpdesk_kbase (kcatid, title, keyword, intro, contents, author)
SELECT id, 'VPN 连接指南', 'VPN 远程', '在家连接公司网络', '<p>打开 VPN 客户端, 输入服务器 vpn.example.com 与域账号。</p>', 'admin' FROM helpdesk_kbcategory WHERE catname = '使用指南';
INSERT INTO helpdesk_kbase (kcatid, title, keyword, intro, contents, author)
SELECT id, '服务器重启步骤', '服务器', '机房服务器的重启顺序', '<p>先通知用户, 再依次重启应用服务器与数据库服务器。</p>', 'admin' FROM helpdesk_kbcategory WHERE catname = '内部知识';
INSERT INTO helpdesk_kbase (kcatid, title, keyword, intro, contents, author)
SELECT id, '旧打印机驱动', '打印机', '已停用的打印机型号', '<p>旧型号的驱动不再提供。</p>', 'admin' FROM helpdesk_kbcategory WHERE catname = '使用指南';
