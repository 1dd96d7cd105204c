<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.reporting_ticket_list" Title="Tickets列表" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>Tickets列表 <%= Request.QueryString["st"] %> - <%= Request.QueryString["et"] %></h3>
    <asp:GridView ID="gv_list" runat="server" CssClass="list" />
</asp:Content>
