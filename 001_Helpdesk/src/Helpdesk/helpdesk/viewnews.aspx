<%@ Page Language="C#" MasterPageFile="news.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.viewnews" Title="公告" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:FormView ID="FormView1" runat="server" Width="100%">
        <ItemTemplate>
            <h2><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></h2>
            <div class="date"><%# HttpUtility.HtmlEncode(Eval("author").ToString()) %> <%# string.Format("{0:yyyy-MM-dd HH:mm}", Eval("createdate")) %></div>
            <div class="contents"><%# Eval("contents") %></div>
        </ItemTemplate>
        <EmptyDataTemplate>没有这条公告</EmptyDataTemplate>
    </asp:FormView>
</asp:Content>
