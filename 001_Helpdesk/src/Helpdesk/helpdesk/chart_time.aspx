<%@ Page Title="" Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.reporting_chart_time" Codebehind="chart_time.aspx.cs" %>
<%@ Register Assembly="CnWeb"
    Namespace="System.Web.UI.DataVisualization.Charting" TagPrefix="asp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <p class="breadcrumb"> <a href="">报表中心</a>  <a href="">服务报表</a> <a href="">SLA报表</a></p>
    <p>
    <div class="searchcolumns">
                        <div class="searchcolumnleft">
                            <div class="searchcolumnleft1" >
                                关键字：
                            </div>
                            <div class="searchcolumnleft2">
                                <asp:TextBox ID="txt_startdate" runat="server"></asp:TextBox>
                                <asp:TextBox ID="txt_todate" runat="server"></asp:TextBox>
                                
                            </div>
                        </div>
 <div class="searchcolumnright" >
                            <asp:Button ID="Button3" runat="server" 
        CssClass="adddgreen" Text="查询" CommandArgument="search" 
                                onclick="Button1_Click" />
                                <asp:Button ID="Button4" runat="server" CssClass="adddgreen" 
        Text="今天" CommandArgument="today" onclick="Button1_Click" />
                                <asp:Button ID="Button5" runat="server" CssClass="adddgreen" 
        Text="昨天" CommandArgument="yestoday" onclick="Button1_Click" />
                                <asp:Button ID="Button7" runat="server" CssClass="adddgreen" 
        Text="最近7天" CommandArgument="lastest7" onclick="Button1_Click" />
                                <asp:Button ID="Button6" runat="server" CssClass="adddgreen" 
        Text="最近30天" CommandArgument="lastest30" onclick="Button1_Click" />
                                <asp:Button ID="Button8" runat="server" CssClass="adddgreen" 
        Text="上天" CommandArgument="prev" onclick="Button1_Click" />
                                <asp:Button ID="Button2" runat="server" CssClass="adddgreen" 
        Text="下天" CommandArgument="next" onclick="Button1_Click" />
                                <asp:Button ID="Button9" runat="server" CssClass="adddgreen" 
        Text="本月" CommandArgument="thismonth" onclick="Button1_Click" />
                                <asp:Button ID="Button1" runat="server" CssClass="adddgreen" 
        Text="本周" CommandArgument="thisweek" onclick="Button1_Click" />
                            </div>
                        </div>  </p>
                         <p>
      
        <asp:Chart ID="Chart1" runat="server" Width="712px">
            <Series>
                <asp:Series ChartType="Pie" Name="Series1">
                </asp:Series>
                <asp:Series Name="Column" ChartType="Column">
                </asp:Series>
                
            </Series>
            <ChartAreas>
                <asp:ChartArea Name="ChartArea1">
                </asp:ChartArea>
            </ChartAreas>
        </asp:Chart>
    </p>
</asp:Content>
