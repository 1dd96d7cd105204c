<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.reporting_ticket_time" Title="Tickets处理时间" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>Tickets处理时间 <%= Request.QueryString["st"] %> - <%= Request.QueryString["et"] %></h3>
    <asp:GridView ID="gv_list" runat="server" CssClass="list" />
</asp:Content>
