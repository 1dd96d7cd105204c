<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Admin.Ad_OU_PC" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>域计算机</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:TextBox ID="txt_key" runat="server" />
        <asp:Button ID="btn_search" runat="server" Text="搜索" OnClick="btn_search_Click" />
        <asp:ListView ID="ListView1" runat="server" OnPagePropertiesChanging="ListView1_PagePropertiesChanging">
            <LayoutTemplate>
                <table>
                    <tr><th>计算机名</th><th>操作系统</th><th>创建时间</th><th>最后登录</th><th>OU</th></tr>
                    <tr id="itemPlaceholder" runat="server" />
                </table>
            </LayoutTemplate>
            <ItemTemplate>
                <tr>
                    <td><%# Eval("pcname") %></td>
                    <td><%# Eval("os") %></td>
                    <td><%# Eval("whencreated") %></td>
                    <td><%# Eval("lastlogon") %></td>
                    <td><%# Eval("oudept") %></td>
                </tr>
            </ItemTemplate>
            <EmptyDataTemplate>没有计算机</EmptyDataTemplate>
        </asp:ListView>
        <asp:DataPager ID="DataPager1" runat="server" PagedControlID="ListView1" PageSize="20">
            <Fields>
                <asp:NumericPagerField />
            </Fields>
        </asp:DataPager>
    </form>
</body>
</html>
