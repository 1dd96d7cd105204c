<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.reporting_chart_ticket" Title="Tickets图表" %>
<%@ Register Assembly="CnWeb" Namespace="System.Web.UI.DataVisualization.Charting" TagPrefix="asp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>Tickets图表 <%= Request.QueryString["st"] %> - <%= Request.QueryString["et"] %></h3>
    <asp:Chart ID="Chart1" runat="server" Width="712px">
        <Series>
            <asp:Series Name="Column" ChartType="Column" />
        </Series>
        <ChartAreas>
            <asp:ChartArea Name="ChartArea1" />
        </ChartAreas>
    </asp:Chart>
</asp:Content>
