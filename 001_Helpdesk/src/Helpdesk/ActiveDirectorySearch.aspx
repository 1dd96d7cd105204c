<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.WebForm1" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>域计算机查询</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:GridView ID="gv1" runat="server" AutoGenerateColumns="true" />
    </form>
</body>
</html>
