<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.admin.Wx_Dept" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>企业微信部门</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:TreeView ID="tv1" runat="server" ShowLines="true" ExpandDepth="FullyExpand">
        </asp:TreeView>
    </form>
</body>
</html>
