-- Seed data of the classic helpdesk web site (after schema.pgsql).
-- One administrator (admin / admin) and one end user (user / user); passwords are stored as
-- LoginPage checks them: MyBlowfishCS.Class1.Encode of the password (stubs/MyBlowfish, the
-- site's own key). No licence key: the site runs unregistered.

-- the organisation: one root org unit
insert into TOrgUnit (ORGUNIT_ID, ORGUNIT_PARENT_ID, ORGUNIT_NAME, ORGUNIT_DESCRIPTION, ORGUNIT_UID, ORGUNIT_FLAGS)
values (1, null, 'Helpdesk', 'Main organisational unit', '', 1);

-- roles: 1 is GLOBAL.ROLE_ENDUSER
insert into TRole (ROLE_ID, ROLE_NAME, ROLE_DESCRIPTION) values
  (1, 'End user', 'Reports and follows own tickets, reads the knowledge base'),
  (2, 'Administrator', 'Full rights on every part of the helpdesk');

-- USER_STATUS bit 1: active; USER_FLAGS bit 2: may use the helpdesk; USER_TYPE_ID 1: helpdesk user
insert into TUser (USER_ID, USER_USERNAME, USER_PASSWORD, USER_EMAIL, USER_NAME, USER_SURNAME, USER_PHONE, USER_NOTE,
  USER_STATUS, USER_FLAGS, USER_ROLE_ID, USER_ORGUNIT_ID, USER_CUSTOMER_ID, USER_TYPE_ID) values
  (1, 'admin', '45DE315522BA3F85', 'admin@helpdesk.local', 'Helpdesk', 'Administrator', '', '', 1, 2, 2, 1, 0, 1),
  (2, 'user', '9FBAF9BA2C684E74', 'user@helpdesk.local', 'Ordinary', 'User', '', '', 1, 2, 1, 1, 0, 1);

-- the menu (Navigation.master): SITEMAP_ID = SITEMAP_NATIVEID (GLOBAL.SITEMAP_*); names are keys
-- of Resources/Resource.resx where one fits, shown as they are otherwise
insert into TSiteMap (SITEMAP_ID, SITEMAP_PARENT_ID, SITEMAP_NATIVEID, SITEMAP_NAME, SITEMAP_URL, SITEMAP_IMAGE) values
  (1, 0, 1, 'Helpdesk', '', ''),
  (10, 1, 10, 'Queue', '', ''),
  (11, 10, 11, 'Tickets', 'TicketList.aspx', ''),
  (12, 10, 12, 'Emails', 'EmailList.aspx', ''),
  (14, 10, 14, 'Jobs', 'JobList.aspx', ''),
  (15, 10, 15, 'Orders', 'OrderList.aspx', ''),
  (20, 1, 20, 'KB', '', ''),
  (21, 20, 21, 'FAQ', 'FaqList.aspx', ''),
  (22, 20, 22, 'Announcements', 'AnnouncementList.aspx', ''),
  (23, 20, 23, 'Downloads', 'DownloadList.aspx', ''),
  (30, 1, 30, 'Organisation', '', ''),
  (31, 30, 31, 'OrgUnits', 'OrgUnitList.aspx', ''),
  (32, 30, 32, 'Teams', 'TeamList.aspx', ''),
  (33, 30, 33, 'Users', 'UserList.aspx', ''),
  (34, 30, 34, 'Roles', 'RoleList.aspx', ''),
  (35, 30, 35, 'Customers', 'CustomerList.aspx', ''),
  (36, 30, 36, 'Departments', 'DepartmentList.aspx', ''),
  (40, 1, 40, 'Definitions', '', ''),
  (41, 40, 41, 'Items', 'ItemCategory.aspx', ''),
  (42, 40, 42, 'Templates', 'TemplateList.aspx', ''),
  (50, 1, 50, 'Options', '', ''),
  (51, 50, 51, 'General', 'Settings.aspx', ''),
  (52, 50, 52, 'Rules', 'RuleList.aspx', ''),
  (53, 50, 53, 'SLA', 'SlaList.aspx', ''),
  (54, 50, 54, 'ConfirmDef', 'ConfirmDefList.aspx', ''),
  (60, 1, 60, 'Archive', 'Archive.aspx', ''),
  (100, 1, 100, 'Reports', '', ''),
  (101, 100, 101, 'Answers by user', 'ReportUserAnswers.aspx', ''),
  (102, 100, 102, 'ReportTicketResolutionTime', 'ReportTickets.aspx', ''),
  (104, 100, 104, 'Solutions', 'ReportResolutions.aspx', ''),
  (1000, 1, 1000, 'Add-ins', '', ''),
  (1003, 1000, 1003, 'Uninstalls', 'AddIns/Uninstall/Report.aspx', ''),
  (1004, 1000, 1004, 'Updates', 'Report.aspx', ''),
  (1101, 100, 1101, 'Hardware list', 'ReportKP1.aspx', ''),
  (1102, 100, 1102, 'Hardware, software and department inventory', 'ReportKP2.aspx', ''),
  (1103, 100, 1103, 'Web installations', 'ReportKP3.aspx', '');

-- rights: a role without a row for an entry has full rights on it (CRoles); a row keeps only its
-- bits (1 view, 2 insert, 4 delete, 8 update, 512 own records only). The administrator has no
-- rows; the end user sees the queue's tickets (own ones) and the knowledge base, nothing else.
insert into TRoleAccess (ROLEACCESS_ROLE_ID, ROLEACCESS_SITEMAP_ID, ROLEACCESS_ORGUNIT_ID, ROLEACCESS_FLAGS)
select 1, SITEMAP_ID, 1, case
    when SITEMAP_NATIVEID in (1, 10, 20) then 1
    when SITEMAP_NATIVEID = 11 then 1 | 2 | 8 | 512
    when SITEMAP_NATIVEID in (21, 22, 23) then 1
    else 0 end
from TSiteMap;

-- entity types (GLOBAL.ET_*) and the tables they live in
insert into TEntityType (ENTITYTYPE_FLAG, ENTITYTYPE_NAME) values
  (1, 'TTicket'), (4, 'TJob'), (8, 'TCustomer'), (16, 'TDownload'), (32, 'TEmail'), (64, 'TFaq'),
  (128, 'TUser'), (512, 'TAnnouncement'), (1024, 'TRule'), (2048, 'TSla'), (4096, 'TTeam'),
  (8132, 'TTemplate'), (16384, 'TComment'), (32768, 'TAttachment'), (65536, 'TDepartment'),
  (131072, 'TOrder'), (262144, 'TAsset');

-- change log: the tables logged, the actions (LOGGINGACTION_FLAGS: GLOBAL.LOG_ACTION bits),
-- logging of logins switched on (LOGGINGSETTINGS_TYPE 1)
insert into TLoggingTable (LOGGINGTABLE_ID, LOGGINGTABLE_NAME, LOGGINGTABLE_ACTIVE) values
  (1, 'TTicket', 1), (2, 'TComment', 1), (3, 'TAttachment', 1), (4, 'TOrder', 1), (5, 'TJob', 1),
  (6, 'TEmail', 1), (7, 'TAnnouncement', 1), (8, 'TFaq', 1), (9, 'TDownload', 1), (10, 'TCustomer', 1),
  (11, 'TUser', 1), (12, 'TTeam', 1), (13, 'TDepartment', 1), (14, 'TRule', 0), (15, 'TSla', 0),
  (16, 'TTemplate', 0), (17, 'TAsset', 1);
insert into TLoggingAction (LOGGINGACTION_ID, LOGGINGACTION_NAME, LOGGINGACTION_ACTIVE, LOGGINGACTION_FLAGS) values
  (1, 'Insert', 1, 1), (2, 'Update', 1, 2), (3, 'Delete', 1, 4), (5, 'Login', 1, 16);
insert into TLoggingSettings (LOGGINGSETTINGS_TYPE, LOGGINGSETTINGS_NUMBER) values (1, 1);

-- look-up lists; ENTITYTYPE_FLAG: the entity types (bits as above) a value applies to
insert into TItemStatus (ITEMSTATUS_ID, ITEMSTATUS_NAME, ITEMSTATUS_DESCRIPTION, ITEMSTATUS_ENTITYTYPE_FLAG, ITEMSTATUS_ENUMORDER) values
  (1, 'New', 'Not yet assigned', 131077, 1),
  (2, 'In progress', 'Being worked on', 131077, 2),
  (3, 'Waiting', 'Waiting for the user or a supplier', 131077, 3),
  (4, 'Closed', 'Resolved and closed', 131077, 4);
insert into TItemPriority (ITEMPRIORITY_ID, ITEMPRIORITY_NAME, ITEMPRIORITY_DESCRIPTION, ITEMPRIORITY_ENTITYTYPE_FLAG, ITEMPRIORITY_ENUMORDER) values
  (1, 'Low', '', 131077, 1), (2, 'Normal', '', 131077, 2), (3, 'High', '', 131077, 3), (4, 'Urgent', '', 131077, 4);
insert into TItemCategory (ITEMCATEGORY_ID, ITEMCATEGORY_NAME, ITEMCATEGORY_DESCRIPTION, ITEMCATEGORY_ENTITYTYPE_FLAG, ITEMCATEGORY_ENUMORDER) values
  (1, 'Hardware', 'Computers, printers and other devices', 148221, 1),
  (2, 'Software', 'Programs and their licences', 148221, 2),
  (3, 'Network', 'Network, e-mail and internet access', 148221, 3),
  (4, 'Other', '', 148221, 4);
insert into TItemType (ITEMTYPE_ID, ITEMTYPE_NAME, ITEMTYPE_DESCRIPTION, ITEMTYPE_ENTITYTYPE_FLAG, ITEMTYPE_ENUMORDER) values
  (1, 'Incident', 'Something does not work', 148221, 1),
  (2, 'Request', 'Something is wanted', 148221, 2),
  (3, 'Question', '', 148221, 3);
insert into TItemChannel (ITEMCHANNEL_ID, ITEMCHANNEL_NAME, ITEMCHANNEL_DESCRIPTION, ITEMCHANNEL_ENTITYTYPE_FLAG, ITEMCHANNEL_ENUMORDER) values
  (1, 'E-mail', '', 131077, 1), (2, 'Phone', '', 131077, 2), (3, 'Web', '', 131077, 3), (4, 'In person', '', 131077, 4);
insert into TItemImpact (ITEMIMPACT_ID, ITEMIMPACT_NAME, ITEMIMPACT_DESCRIPTION, ITEMIMPACT_ENTITYTYPE_FLAG, ITEMIMPACT_ENUMORDER) values
  (1, 'Single user', '', 131077, 1), (2, 'Department', '', 131077, 2), (3, 'Whole organisation', '', 131077, 3);
insert into TItemSubject (ITEMSUBJECT_ID, ITEMSUBJECT_NAME, ITEMSUBJECT_DESCRIPTION, ITEMSUBJECT_ENTITYTYPE_FLAG, ITEMSUBJECT_ENUMORDER) values
  (1, 'General', '', 131077, 1);

-- labels of the free user and computer fields (USER_ITEM1..4)
insert into TItem (ITEM_TABLE, ITEM_NUMBER, ITEM_LABEL) values
  ('TUser', 1, 'Office'), ('TUser', 2, 'Building'), ('TUser', 3, 'Cost centre'), ('TUser', 4, 'Extension'),
  ('TComputer', 1, 'Location'), ('TComputer', 2, 'Inventory number'), ('TComputer', 3, 'Owner'), ('TComputer', 4, 'Note');

-- assets: types that can be ordered (ASSETTYPE_FLAGS bit 1) and the attribute types the code
-- uses by id (16 model, 17 name, native 35 share types with their values); the order (native 22) that
-- OrderPage makes with its stock as children, and the order's attributes by native id (42 supplier,
-- 46 number, 1 price, 47 quantity, 45 order date, 48 delivery date) shared with it; the model shared with
-- the types that can be ordered, and one asset with a model of the first three (CddService.GetModels offers them)
insert into TAssetType (ASSETTYPE_ID, ASSETTYPE_NAME, ASSETTYPE_NATIVEID, ASSETTYPE_FLAGS) values
  (1, 'Computer', 1, 1), (2, 'Monitor', 2, 1), (3, 'Printer', 3, 1), (4, 'Software licence', 4, 1), (22, 'Order', 22, 0);
insert into TAttributeType (ATTRIBUTETYPE_ID, ATTRIBUTETYPE_NAME, ATTRIBUTETYPE_NATIVEID) values
  (16, 'Model', 16), (17, 'Name', 17), (35, 'Share type', 35), (1, 'Price', 1), (42, 'Supplier', 42),
  (46, 'Order number', 46), (47, 'Quantity', 47), (48, 'Delivery date', 48);
insert into TAttributeEnum (ATTRIBUTEENUM_ATTRIBUTETYPE_ID, ATTRIBUTEENUM_NATIVEID, ATTRIBUTEENUM_VALUE) values
  (35, 1, 'Owner'), (35, 2, 'User'), (35, 3, 'Administrator');
insert into TAttributeShare (ATTRIBUTESHARE_ASSETTYPE_ID, ATTRIBUTESHARE_ATTRIBUTETYPE_ID) values
  (1, 16), (2, 16), (3, 16), (4, 16), (22, 42), (22, 46), (22, 1), (22, 47), (22, 45), (22, 48);
insert into TAsset (ASSET_ID, ASSET_PARENT_ID, ASSET_ASSETTYPE_ID, ASSET_STATUS) values
  (10, null, 1, 2), (11, null, 2, 2), (12, null, 3, 2);
insert into TAttribute (ATTRIBUTE_ASSET_ID, ATTRIBUTE_ATTRIBUTETYPE_ID, ATTRIBUTE_STRING) values
  (10, 16, 'Latitude 5440'), (11, 16, 'P2422H'), (12, 16, 'LaserJet M404');

-- the rights-request variant (web.config AllazoPoj and QuameNo = 1; CalteVo on the ticket page, ReportKP1-3):
-- request, role and asset types with the attributes each carries (2 ticket number, native 45 date; read and
-- write found by their names), the
-- definitions GLOBAL.Init finds by name (systems with their roles, assets), the evidence the requests go
-- under and the category of the orders they raise
insert into TAssetType (ASSETTYPE_ID, ASSETTYPE_NAME, ASSETTYPE_NATIVEID, ASSETTYPE_FLAGS) values
  (5, 'Požadavek', 5, 0), (6, 'Roles in systems', 6, 0), (7, 'Assets', 7, 0), (8, 'Definition', 8, 0);
insert into TAttributeType (ATTRIBUTETYPE_ID, ATTRIBUTETYPE_NAME, ATTRIBUTETYPE_NATIVEID) values
  (2, 'Ticket number', 2), (45, 'Datum', 45), (52, 'Čtení', 52), (53, 'Zápis', 53);
insert into TAttributeShare (ATTRIBUTESHARE_ASSETTYPE_ID, ATTRIBUTESHARE_ATTRIBUTETYPE_ID) values
  (5, 2), (5, 45), (6, 17), (7, 17), (7, 52), (7, 53), (8, 17);
insert into TAsset (ASSET_ID, ASSET_PARENT_ID, ASSET_ASSETTYPE_ID, ASSET_STATUS) values
  (1, null, 8, 1), (2, 1, 8, 1), (3, 2, 8, 1), (4, 2, 8, 1), (5, null, 8, 1), (6, 5, 8, 1), (7, 5, 8, 1), (8, null, 8, 1);
insert into TAttribute (ATTRIBUTE_ASSET_ID, ATTRIBUTE_ATTRIBUTETYPE_ID, ATTRIBUTE_STRING) values
  (1, 17, 'Definice práv'), (2, 17, 'Payroll'), (3, 17, 'Clerk'), (4, 17, 'Approver'),
  (5, 17, 'Definice aktiv'), (6, 17, 'Shared drive P:'), (7, 17, 'Archive'), (8, 17, 'Evidence práv');
insert into TItemCategory (ITEMCATEGORY_ID, ITEMCATEGORY_NAME, ITEMCATEGORY_DESCRIPTION, ITEMCATEGORY_ENTITYTYPE_FLAG, ITEMCATEGORY_ENUMORDER) values
  (5, 'Přidělení práv', 'Rights requested on a ticket', 131072, 5);

-- the Support add-in (Support.aspx): the TalroDor device type (GLOBAL.ASSETTYPE_TALRODORDEVICE), the IP phone
-- it orders for a web-posted ticket, with the attributes it sets by native id (Attribute_Types: 51 MAC address,
-- 49 web server, 50 voice-mail number); one device the page lists (ASSET_STATUS 65536, its attribute 16 value)
insert into TAssetType (ASSETTYPE_ID, ASSETTYPE_NAME, ASSETTYPE_NATIVEID, ASSETTYPE_FLAGS) values (27, 'IP phone', 27, 0);
insert into TAttributeType (ATTRIBUTETYPE_ID, ATTRIBUTETYPE_NAME, ATTRIBUTETYPE_NATIVEID) values
  (51, 'MAC address', 51), (49, 'Web server', 49), (50, 'Voice-mail number', 50);
insert into TAttributeShare (ATTRIBUTESHARE_ASSETTYPE_ID, ATTRIBUTESHARE_ATTRIBUTETYPE_ID) values (27, 51), (27, 49), (27, 50);
insert into TAsset (ASSET_ID, ASSET_PARENT_ID, ASSET_ASSETTYPE_ID, ASSET_STATUS) values (9, null, 27, 65536);
insert into TAttribute (ATTRIBUTE_ASSET_ID, ATTRIBUTE_ATTRIBUTETYPE_ID, ATTRIBUTE_STRING) values (9, 16, '00:0B:82:1A:2B:3C');

-- mail templates the code reads by TEMPLATE_NATIVEID: 1 reply header and signature, 2 forward,
-- 3 reply to a ticket, 4 password recovery (LoginPage)
insert into TTemplate (TEMPLATE_NATIVEID, TEMPLATE_NAME, TEMPLATE_DESCRIPTION, TEMPLATE_SUBJECT, TEMPLATE_BODY, TEMPLATE_ORGUNIT_ID, TEMPLATE_FLAGS) values
  (1, 'Reply', 'Header and signature of replies', 'Re: %SUBJECT%',
   convert_to(E'Hello,\n\n%BODY%\n\nRegards\n%USER_NAME% %USER_SURNAME%\nHelpdesk', 'UTF8'), 1, 0),
  (2, 'Forward', 'Forwarded e-mails', 'Fw: %SUBJECT%',
   convert_to(E'Forwarded by %USER_NAME% %USER_SURNAME%:\n\n%BODY%', 'UTF8'), 1, 0),
  (3, 'Ticket reply', 'Reply to a ticket', 'Ticket %TICKET_NUMBER%: %TICKET_SUBJECT%',
   convert_to(E'Your ticket:\n\n%BODY%', 'UTF8'), 1, 0),
  (4, 'Password recovery', 'Sent from the login page', 'Your helpdesk password',
   convert_to(E'Your helpdesk login\n\nUsername: %USER_USERNAME%\nPassword: %USER_PASSWORD%\n', 'UTF8'), 1, 0);

-- mail goes to the SMTP sink stand-in (stubs/SmtpSink) on this machine
insert into T2Settings (SETTINGS_NAME, SETTINGS_DATE, SETTINGS_NUMBER, SETTINGS_STRING, SETTINGS_ORGUNIT_ID) values
  ('SmtpServer', null, 0, '127.0.0.1', 1),
  ('SmtpPort', null, 2525, '', 1),
  ('FromAddress', null, 0, 'helpdesk@helpdesk.local', 1),
  ('FromName', null, 0, 'Helpdesk', 1);

-- a customer and an e-mail received from it, as the mail reader leaves it in TEmail (EMAIL_FLAGS 1:
-- received, can be answered)
insert into TCustomer (CUSTOMER_NAME, CUSTOMER_DESCRIPTION, CUSTOMER_EMAIL1, CUSTOMER_EMAIL2, CUSTOMER_TYPE_ID,
  CUSTOMER_CATEGORY_ID, CUSTOMER_PRIORITY_ID, CUSTOMER_SLA_ID, CUSTOMER_RATING, CUSTOMER_ORGUNIT_ID, CUSTOMER_FLAGS) values
  ('Roe Printing', 'Print shop', 'jane.roe@example.com', '', 0, 0, 0, 0, 0, 1, 1);
insert into TEmail (EMAIL_DATE, EMAIL_SUBJECT, EMAIL_FROMNAME, EMAIL_FROMEMAIL, EMAIL_TO, EMAIL_CC, EMAIL_BODY, EMAIL_CRC,
  EMAIL_CUSTOMER_ID, EMAIL_USER_ID, EMAIL_ADMIN_ID, EMAIL_TICKET_ID, EMAIL_ORGUNIT_ID, EMAIL_FLAGS)
select timestamp '2026-01-05 09:30', 'Printer on the second floor jams', 'Jane Roe', 'jane.roe@example.com',
  'helpdesk@helpdesk.local', '', convert_to('The printer on the second floor jams on every page.', 'UTF8'), 'CRC',
  CUSTOMER_ID, 0, 0, 0, 1, 1
from TCustomer where CUSTOMER_NAME = 'Roe Printing';

-- service level: hardware tickets are due 16 working hours after they come in (the due date that
-- TicketPage proposes, vTicketDue); SLA_FLAGS bit 1: active
insert into TSla (SLA_NAME, SLA_DESCRIPTION, SLA_CATEGORY_ID, SLA_TYPE_ID, SLA_RESOLUTIONTIME, SLA_ORGUNIT_ID, SLA_FLAGS) values
  ('Hardware', 'Hardware is repaired within two working days', 1, 0, 16, 1, 1);

-- web scan results as the audit agent leaves them (WebScan, WebScanReport, WebScanService): one
-- scanned computer with its devices and installed products; no audit server (AuditServerStatus 0)
insert into TSettings (SETTINGS_NAME, SETTINGS_NUMBER, SETTINGS_STRING, SETTINGS_ORGUNIT_ID) values ('AuditServerStatus', 0, '', 0);
insert into TComputer (COMPUTER_ID, COMPUTER_UID) values (1, 'SCAN-0001');
insert into TScan (SCAN_COMPUTER_ID, SCAN_RECOGNIZE) values (1, 1);
insert into TManufacturer (MANUFACTURER_ID, MANUFACTURER_NAME, MANUFACTURER_NOTE) values
  (1, 'Example Software Ltd.', ''), (2, 'Open Tools Foundation', '');
insert into TProductCategory (PRODUCTCATEGORY_ID, PRODUCTCATEGORY_NAME) values (1, 'Office'), (2, 'Utilities');
insert into TProductLicensing (PRODUCTLICENSING_ID, PRODUCTLICENSING_NAME) values (1, 'Commercial'), (2, 'Free');
insert into TProduct (PRODUCT_ID, PRODUCT_MANUFACTURER_ID, PRODUCT_NAME, PRODUCT_VERSION, PRODUCT_RECOGNIZE, PRODUCT_LICENSING,
  PRODUCT_PACKAGE_ID, PRODUCT_TYPE, PRODUCT_PLATFORM, PRODUCT_CATEGORY, PRODUCT_NOTE) values
  (1, 1, 'Example Office', '2.1', 1, 1, 0, 1, 1, 1, ''),
  (2, 2, 'Open Archiver', '9.5', 1, 2, 0, 1, 1, 2, ''),
  (3, 2, 'Open Text Editor', '8.4', 1, 2, 0, 1, 1, 1, '');
insert into TProductInst (PRODUCTINST_COMPUTER_ID, PRODUCTINST_PRODUCT_ID) values (1, 1), (1, 2), (1, 3);
insert into TFileInst (FILEINST_COMPUTER_ID, FILEINST_PRODUCTINST_ID, FILEINST_FILENAME, FILEINST_PATH) values
  (1, 1, 'office.exe', 'C:\Program Files\Example Office'),
  (1, 2, 'archiver.exe', 'C:\Program Files\Open Archiver'),
  (1, 3, 'editor.exe', 'C:\Program Files\Open Text Editor');
insert into TDeviceType (DEVICETYPE_ID, DEVICETYPE_NAME, DEVICETYPE_DETECT, DEVICETYPE_WMIPROPERTY_PARAMETERS, DEVICETYPE_WMIPROPERTY_SERIALNUMBER) values
  (1, 'Processor', 1, 'Name', 'ProcessorId'), (2, 'Disk drive', 1, 'Size', 'SerialNumber');
insert into TDevice (DEVICE_COMPUTER_ID, DEVICE_TYPE, DEVICE_MODEL, DEVICE_PARAMETERS, DEVICE_SERIALNUMBER) values
  (1, 1, 'x86-64 processor, 4 cores', '2.4 GHz', 'CPU-0001'), (1, 2, 'SSD 256 GB', '256 GB', 'DSK-0001');

-- the partner licence list the updates report looks keys up in
insert into t_0_jmeno_spol (id, jmeno_spol) values (1, 'Example Customer Ltd.');
insert into partners (id, organizace) values (1, 'Example Partner');
insert into t_7_licencni_status (id_licstat, licencni_status) values (1, 'Active');
insert into t_3_ap_licence (id, id_partnera, licencni_jmeno, expirace, pocet_pc, do_verze, klic, status_licence, zapsal_manager, datum_zadani, cena) values
  (1, 1, 'Example Customer Ltd.', timestamp '2030-12-31', 25, '5.0', 'EXAMPLE-KEY-0001', 1, 'manager', timestamp '2024-01-15', 1000);

-- identity columns go on after the ids given above
do $$
declare t text[];
begin
  foreach t slice 1 in array array[
    ['torgunit', 'orgunit_id'],
    ['trole', 'role_id'],
    ['tuser', 'user_id'],
    ['tsitemap', 'sitemap_id'],
    ['tloggingtable', 'loggingtable_id'],
    ['tloggingaction', 'loggingaction_id'],
    ['titemstatus', 'itemstatus_id'],
    ['titempriority', 'itempriority_id'],
    ['titemcategory', 'itemcategory_id'],
    ['titemtype', 'itemtype_id'],
    ['titemchannel', 'itemchannel_id'],
    ['titemimpact', 'itemimpact_id'],
    ['titemsubject', 'itemsubject_id'],
    ['tassettype', 'assettype_id'],
    ['tasset', 'asset_id'],
    ['tattributetype', 'attributetype_id'],
    ['tcomputer', 'computer_id'],
    ['tmanufacturer', 'manufacturer_id'],
    ['tproduct', 'product_id'],
    ['tproductcategory', 'productcategory_id'],
    ['tproductlicensing', 'productlicensing_id'],
    ['tdevicetype', 'devicetype_id']
  ] loop
    execute format('select setval(pg_get_serial_sequence(%L, %L), (select max(%I) from %I))', t[1], t[2], t[2], t[1]);
  end loop;
end $$;
