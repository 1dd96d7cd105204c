<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.admin.Dingtalk_Dept_Users" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>企业微信部门用户</title>
</head>
<body>
    <form id="form1" runat="server">
        <h3><%: Request.QueryString["root"] %></h3>
        <asp:GridView ID="gv_list" runat="server" EmptyDataText="没有用户" />
    </form>
</body>
</html>
