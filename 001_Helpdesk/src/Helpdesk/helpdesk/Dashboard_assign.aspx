<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Dashboard_assign" Title="指派" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>指派</h2>
    <p><a href="Dashboard_assign.aspx?types=assignme">指派给我的</a> | <a href="Dashboard_assign.aspx?types=iassign">我指派的</a></p>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate>
            <table class="list">
                <tr id="itemPlaceholder" runat="server" />
            </table>
        </LayoutTemplate>
        <ItemTemplate>
            <tr class="<%# isbold(Eval("isread")) %>">
                <td><input id="CheckBox1" type="checkbox" runat="server" value='<%# Eval("id") %>' /></td>
                <td><%# GetTitle(Eval("fromuid"), Eval("fromusername"), Eval("touid"), Eval("tousername"), Eval("tid"), HttpUtility.HtmlEncode(Eval("ttitle").ToString()), HttpUtility.HtmlEncode(Eval("username").ToString())) %></td>
                <td><%# Eval("createdate") %></td>
            </tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有指派记录</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="Pager" runat="server" PagedControlID="lv_lists" PageSize="20">
        <Fields><asp:NextPreviousPagerField ShowFirstPageButton="true" ShowLastPageButton="true" /></Fields>
    </asp:DataPager>
    <p>
        <asp:Button ID="btnread" runat="server" Text="标为已读" CommandArgument="read" OnClick="btnreadunread_Click" />
        <asp:Button ID="btnunread" runat="server" Text="标为未读" CommandArgument="unread" OnClick="btnreadunread_Click" />
        <asp:Button ID="btndelete" runat="server" Text="删除" OnClick="btndelete_Click" OnClientClick="return confirm('确定删除?');" />
    </p>
</asp:Content>
