<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.Admin.UserRoles" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>用户角色</title>
    <link rel="stylesheet" href="../../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>用户角色</h3>
        <asp:GridView ID="gv_userroles" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" CssClass="list">
            <Columns>
                <asp:BoundField DataField="rolename" HeaderText="角色" />
                <asp:TemplateField HeaderText="用户">
                    <ItemTemplate><a href="../../admin/Setright.aspx?id=<%# Eval("uid") %>"><%# HttpUtility.HtmlEncode(Eval("username").ToString()) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="displayname" HeaderText="姓名" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select users_usersinroles.rolename, users_users.uid, users_users.username, users_users.displayname from users_usersinroles inner join users_users on users_usersinroles.uid = users_users.uid order by users_usersinroles.rolename, users_users.username" />
        <p><a href="editroles.aspx">角色管理</a> · <a href="Userlists.aspx">用户管理</a></p>
    </div>
    </form>
</body>
</html>
