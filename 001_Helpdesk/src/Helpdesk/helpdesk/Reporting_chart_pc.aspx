<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Reporting_chart_pc" %>
<%@ Register Assembly="CnWeb" Namespace="System.Web.UI.DataVisualization.Charting" TagPrefix="asp" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>PC 统计</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>PC 统计</h2>
    <h3>按用途</h3>
    <asp:Chart ID="Chart1" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <h3>按状态</h3>
    <asp:Chart ID="Chart2" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <h3>按部门</h3>
    <asp:Chart ID="Chart3" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <h3>按使用年限</h3>
    <asp:Chart ID="Chart4" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <h3>按操作系统</h3>
    <asp:Chart ID="Chart5" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <h3>按过保</h3>
    <asp:Chart ID="Chart6" runat="server" Width="600px">
        <Series><asp:Series Name="Column" ChartType="Column" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    </form>
</body>
</html>
