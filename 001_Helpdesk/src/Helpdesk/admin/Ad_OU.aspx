<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Admin.Ad_OU" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>域组织单位</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:TreeView ID="tv1" runat="server" ShowLines="true">
            <Nodes>
                <asp:TreeNode Text="Root" Value="" Expanded="true" SelectAction="None" />
            </Nodes>
        </asp:TreeView>
    </form>
</body>
</html>
