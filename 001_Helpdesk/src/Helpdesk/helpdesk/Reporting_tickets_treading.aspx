<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Reporting_tickets_treading" Title="每日趋势" %>
<%@ Register Assembly="CnWeb" Namespace="System.Web.UI.DataVisualization.Charting" TagPrefix="asp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>每日问题数</h3>
    <asp:Chart ID="Chart5" runat="server" Width="712px">
        <Series>
            <asp:Series Name="Column" ChartType="Column" />
        </Series>
        <ChartAreas>
            <asp:ChartArea Name="ChartArea1" />
        </ChartAreas>
    </asp:Chart>
</asp:Content>
