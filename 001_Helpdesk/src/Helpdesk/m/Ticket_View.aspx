<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.Ticket_View" Title="工单" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>#<asp:Label ID="lbl_id" runat="server" /> <asp:Label ID="lbl_title" runat="server" /></h2>
    <p>分类: <asp:Label ID="lbl_cat" runat="server" /></p>
    <p>优先级: <asp:Label ID="lbl_priority" runat="server" /> 状态: <asp:Label ID="lbl_status" runat="server" /> 关闭: <asp:Label ID="lbl_isclose" runat="server" /></p>
    <p>提交: <asp:Label ID="lbl_createdate" runat="server" /></p>
    <p>联系人: <asp:Label ID="lbl_contactname" runat="server" /> <asp:Label ID="lbl_contactdept" runat="server" />
        <asp:Label ID="lbl_contacttel" runat="server" /> <asp:Label ID="lbl_contactemail" runat="server" /></p>
    <div class="contents"><asp:Label ID="lbl_contents" runat="server" /></div>
    <p>处理: <asp:Label ID="handleby" runat="server" /> <asp:Label ID="handledate" runat="server" /> <asp:Label ID="method" runat="server" /> <asp:Label ID="hour" runat="server" /></p>
    <p>最新回复: <asp:Label ID="lbl_replycnt" runat="server" /> (<a href="Reply.aspx?id=<%= id %>">全部回复</a>)</p>
    <p>
        <a href="QuickReply.aspx?id=<%= id %>&amp;uid=<%= ticketUid %>&amp;title=<%= title %>&amp;contactemail=<%= contactemail %>">回复</a>
        <% if (BRARITOR.HelpDesk.R.IsSupport) { %>
        | <a href="ChangeCat.aspx?id=<%= id %>">改分类</a>
        | <a href="ChangeProp.aspx?id=<%= id %>">处理</a>
        | <a href="SolveAndClose.aspx?id=<%= id %>">解决并关闭</a>
        <% } %>
    </p>
</asp:Content>
