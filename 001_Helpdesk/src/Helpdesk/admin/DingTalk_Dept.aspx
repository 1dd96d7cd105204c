<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.admin.DingTalk_Dept" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>钉钉部门</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:TreeView ID="tv1" runat="server" ShowLines="true">
            <Nodes>
                <asp:TreeNode Text="Root" Value="1" NavigateUrl="Dingtalk_Dept_Users.aspx" Target="_right" Expanded="true" />
            </Nodes>
        </asp:TreeView>
    </form>
</body>
</html>
