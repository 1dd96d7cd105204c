<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax_pc.update_pc_from_scan" %>
<!DOCTYPE html>
<html><head><meta charset="utf-8" /><title>导入PC列表</title><link rel="stylesheet" href="../../css/site.css" /></head>
<body><p>导入完成。 <a href="../pc_login_scan_hardware.aspx">返回</a></p></body></html>
