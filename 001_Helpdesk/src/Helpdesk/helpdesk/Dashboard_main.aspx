<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Dashboard_main" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>我的待办</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <h2>我的待办</h2>
    <asp:ListView ID="lv_lists" runat="server">
        <LayoutTemplate>
            <table class="list">
                <tr><th>ID</th><th>标题</th><th>提交人</th><th>状态</th><th>提交时间</th></tr>
                <tr id="itemPlaceholder" runat="server" />
            </table>
        </LayoutTemplate>
        <ItemTemplate>
            <tr><td><%# Eval("id") %></td>
                <td><a target="_top" href="ticket_view.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></td>
                <td><%# HttpUtility.HtmlEncode(Eval("username").ToString()) %></td>
                <td><%# HelpdeskStatus.GetStatusByCode(Eval("status").ToString()) %></td>
                <td><%# Eval("createdate") %></td></tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有待办的问题</p></EmptyDataTemplate>
    </asp:ListView>
    </form>
</body>
</html>
