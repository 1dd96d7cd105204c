<%@ Control Language="C#" AutoEventWireup="true" Inherits="Helpdesk.UserControls.SupportMenu" %>
<asp:Panel ID="pnl_support" runat="server" CssClass="menu">
    <a href="Dashboard_main.aspx">工作台</a>
    <asp:Repeater ID="rpt_support" runat="server">
        <ItemTemplate><a href="<%# HttpUtility.HtmlAttributeEncode(Eval("url").ToString()) %>"><%# HttpUtility.HtmlEncode(Eval("catname").ToString()) %></a></ItemTemplate>
    </asp:Repeater>
</asp:Panel>
<asp:Panel ID="pnl_normal" runat="server" CssClass="menu">
    <asp:Repeater ID="rpt_normal" runat="server">
        <ItemTemplate><a href="<%# HttpUtility.HtmlAttributeEncode(Eval("url").ToString()) %>"><%# HttpUtility.HtmlEncode(Eval("catname").ToString()) %></a></ItemTemplate>
    </asp:Repeater>
</asp:Panel>
