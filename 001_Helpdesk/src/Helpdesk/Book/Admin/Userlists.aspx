<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="true" Inherits="Book.Admin.Userlists" Title="用户管理" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>用户管理</h3>
    <p>
        <asp:TextBox ID="txtsearchname" runat="server" />
        <asp:Button ID="Button1" runat="server" Text="查找" OnClick="Button1_Click" />
        <a href="UsersEdit.aspx">添加用户</a>
    </p>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging1">
        <LayoutTemplate>
            <table class="list">
                <tr><th>ID</th><th>用户名</th><th>姓名</th><th>部门</th><th>邮件</th><th></th></tr>
                <tr id="itemPlaceholder" runat="server" />
            </table>
        </LayoutTemplate>
        <ItemTemplate>
            <tr><td><%# Eval("uid") %></td>
                <td><a href="UsersEdit.aspx?id=<%# Eval("uid") %>"><%# HttpUtility.HtmlEncode(Eval("username").ToString()) %></a></td>
                <td><%# HttpUtility.HtmlEncode(Eval("displayname").ToString()) %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("department").ToString()) %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("email").ToString()) %></td>
                <td><a href="../../admin/Setright.aspx?id=<%# Eval("uid") %>">角色</a></td></tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有用户</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="50">
        <Fields><asp:NumericPagerField /></Fields>
    </asp:DataPager>
</asp:Content>
