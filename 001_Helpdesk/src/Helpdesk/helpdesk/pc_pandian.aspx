<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_pandian" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>盘点</title></head>
<body><form id="form1" runat="server"><p><a href="Pc_Pd.aspx">资产盘点</a></p></form></body>
</html>
