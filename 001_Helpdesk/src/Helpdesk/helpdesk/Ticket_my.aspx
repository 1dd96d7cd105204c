<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.MyTickets" Title="我的问题" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>我的问题</h2>
    <ul class="tabs">
        <li id="li0" runat="server"><a id="a0" runat="server" href="Ticket_my.aspx">全部 (<asp:Label ID="lbl_total" runat="server" />)</a></li>
        <li id="li1" runat="server"><a id="a1" runat="server" href="Ticket_my.aspx?processstatus=unsolved">未处理 (<asp:Label ID="lbl_unsolved" runat="server" />)</a></li>
        <li id="li2" runat="server"><a id="a2" runat="server" href="Ticket_my.aspx?processstatus=solved">已解决 (<asp:Label ID="lbl_solved" runat="server" />)</a></li>
        <li id="li3" runat="server"><a id="a3" runat="server" href="Ticket_my.aspx?processstatus=pending">处理中 (<asp:Label ID="lbl_pending" runat="server" />)</a></li>
        <li id="li4" runat="server"><a id="a4" runat="server" href="Ticket_my.aspx?isclose=1">已关闭 (<asp:Label ID="lbl_closed" runat="server" />)</a></li>
        <li id="li5" runat="server"><a id="a5" runat="server" href="Ticket_my.aspx?isclose=0">未关闭 (<asp:Label ID="lbl_unclosed" runat="server" />)</a></li>
    </ul>
    <asp:ListView ID="lv_lists" runat="server" OnItemCommand="lv_lists_ItemCommand">
        <LayoutTemplate>
            <table class="list">
                <tr><th></th><th>ID</th><th>标题</th><th>分类</th><th>优先级</th><th>状态</th><th>关闭</th><th>提交时间</th></tr>
                <tr id="itemPlaceholder" runat="server" />
            </table>
            <asp:LinkButton ID="btn_del" runat="server" CommandName="del" Text="删除选中" OnClientClick="return confirm('确定删除?');" />
        </LayoutTemplate>
        <ItemTemplate>
            <tr>
                <td><input id="CheckBox1" type="checkbox" runat="server" value='<%# Eval("id") %>' /></td>
                <td><%# Eval("id") %></td>
                <td><a href="ticket_view.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></td>
                <td><%# HttpUtility.HtmlEncode(Eval("category1name") + " / " + Eval("category2name")) %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("priority").ToString()) %></td>
                <td><%# Eval("status") %></td>
                <td><%# Eval("isclose").ToString() == "1" ? "是" : "否" %></td>
                <td><%# string.Format("{0:yyyy-MM-dd HH:mm}", Eval("createdate")) %></td>
            </tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有问题记录</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="Pager" runat="server" PagedControlID="lv_lists" PageSize="20">
        <Fields><asp:NextPreviousPagerField ShowFirstPageButton="true" ShowLastPageButton="true" /></Fields>
    </asp:DataPager>
</asp:Content>
