<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.Dashboard" Title="工单处理" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>工单处理</h2>
    <p>联系人 <asp:TextBox ID="txt_contanctname" runat="server" /> 关键字 <asp:TextBox ID="txt_key" runat="server" /></p>
    <asp:RadioButtonList ID="rbl_date" runat="server" RepeatDirection="Horizontal">
        <asp:ListItem Value="all" Selected="True">全部</asp:ListItem>
        <asp:ListItem Value="yestoday">两天内</asp:ListItem>
        <asp:ListItem Value="week">一周内</asp:ListItem>
        <asp:ListItem Value="month">一月内</asp:ListItem>
    </asp:RadioButtonList>
    <asp:RadioButtonList ID="rbl_types" runat="server" RepeatDirection="Horizontal">
        <asp:ListItem Value="all" Selected="True">全部</asp:ListItem>
        <asp:ListItem Value="unsolved">待处理</asp:ListItem>
        <asp:ListItem Value="pending">处理中</asp:ListItem>
        <asp:ListItem Value="solved">已处理</asp:ListItem>
    </asp:RadioButtonList>
    <asp:Button ID="Button3" runat="server" Text="查询" OnClick="Button3_Click" />
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate><ul class="list"><li id="itemPlaceholder" runat="server" /></ul></LayoutTemplate>
        <ItemTemplate>
            <li><a href="Ticket_View.aspx?id=<%# Eval("id") %>">#<%# Eval("id") %> <%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a>
                <%# HttpUtility.HtmlEncode(Eval("contactname").ToString()) %> <%# HelpdeskStatus.GetStatusByCode(Eval("status").ToString()) %></li>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有工单</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="20">
        <Fields><asp:NextPreviousPagerField /></Fields>
    </asp:DataPager>
</asp:Content>
