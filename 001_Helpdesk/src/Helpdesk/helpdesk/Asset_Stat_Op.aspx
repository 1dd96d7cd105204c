<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Stat_Op" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>资产统计</title></head>
<body><form id="form1" runat="server"><p><a href="Asset_Stat_Op.aspx?from=exe">记录当前资产数</a></p></form></body>
</html>
