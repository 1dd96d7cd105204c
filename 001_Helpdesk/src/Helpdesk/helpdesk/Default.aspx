<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Default" Title="Helpdesk" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div class="col">
        <h2>公告</h2>
        <ul class="news">
            <asp:Repeater ID="rpt_news" runat="server">
                <ItemTemplate>
                    <li><a href="viewnews.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a>
                        <span class="date"><%# string.Format("{0:yyyy-MM-dd}", Eval("createdate")) %></span></li>
                </ItemTemplate>
            </asp:Repeater>
        </ul>
    </div>
    <div class="col">
        <h2>热门搜索</h2>
        <ul class="keys">
            <asp:Repeater ID="rpt_hot" runat="server">
                <ItemTemplate>
                    <li><a href="searchresult.aspx?key=<%# HttpUtility.UrlEncode(Eval("keyword").ToString()) %>"><%# HttpUtility.HtmlEncode(Eval("keyword").ToString()) %></a> (<%# Eval("count") %>)</li>
                </ItemTemplate>
            </asp:Repeater>
        </ul>
    </div>
</asp:Content>
