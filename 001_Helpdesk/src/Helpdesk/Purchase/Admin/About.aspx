<%@ Page Language="C#" AutoEventWireup="true" Inherits="Purchase.Admin.about" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>关于采购</title></head>
<body><form id="form1" runat="server"><asp:Literal ID="copyright" runat="server" /></form></body>
</html>
