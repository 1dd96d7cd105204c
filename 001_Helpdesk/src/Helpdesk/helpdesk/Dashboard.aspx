<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Dashboard" Title="工作台" %>
<%@ Register TagPrefix="pw" Namespace="EeekSoft.Web" Assembly="CnWeb" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>工作台</h2>
    <table class="list">
        <tr><td>全部问题</td><td><asp:HyperLink ID="hl_total" runat="server" NavigateUrl="Dashboard_.aspx" /></td></tr>
        <tr><td>我处理过的</td><td><asp:HyperLink ID="hl_solved" runat="server" NavigateUrl="Dashboard_.aspx?status=solved" /></td></tr>
        <tr><td>等待我解决的</td><td><asp:HyperLink ID="hl_unsolved" runat="server" NavigateUrl="Dashboard_.aspx?status=unsolved" /></td></tr>
        <tr><td>指派给我的问题</td><td><asp:HyperLink ID="hl_assigntome" runat="server" NavigateUrl="Dashboard_.aspx?status=assignme" /></td></tr>
        <tr><td>指派给我的任务</td><td><asp:HyperLink ID="hl_assignme" runat="server" NavigateUrl="Dashboard_assign.aspx?types=assignme" /></td></tr>
        <tr><td>我指派的任务</td><td><asp:HyperLink ID="hl_iassign" runat="server" NavigateUrl="Dashboard_assign.aspx?types=iassign" /></td></tr>
    </table>
    <p><asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="ticket_new.aspx" Text="提交问题" />
        | <asp:HyperLink ID="HyperLink2" runat="server" NavigateUrl="AnswerCalendar.aspx" Text="值班日历" /></p>
    <pw:PopupWin ID="popupWin" runat="server" Visible="false" />
</asp:Content>
