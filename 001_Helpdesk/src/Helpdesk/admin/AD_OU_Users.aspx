<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Admin.AD_OU_Users" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>域用户</title>
</head>
<body>
    <form id="form1" runat="server">
        <h3><%: Request.QueryString["root"] %></h3>
        <asp:GridView ID="gv_list" runat="server" EmptyDataText="没有用户" />
    </form>
</body>
</html>
