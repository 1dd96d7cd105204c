<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.reporting" Title="报表" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>报表</h2>
    <p>本月问题: <asp:Label ID="lbl_totalticket" runat="server" />, 上月: <asp:Label ID="lbl_pretotal" runat="server" /></p>
    <p>本月已解决或关闭: <asp:Label ID="lbl_solvedclosed" runat="server" /> (<asp:Label ID="lbl_fs1" runat="server" />%)</p>
    <table class="list">
        <tr><th>月份</th><th>已解决</th><th>未解决</th><th>挂起</th><th>合计</th></tr>
        <tr><td><asp:Label ID="lm1" runat="server" /></td><td><asp:Literal ID="ls1" runat="server" /></td><td><asp:Literal ID="lus1" runat="server" /></td><td><asp:Literal ID="lpd1" runat="server" /></td><td><asp:Label ID="lt1" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lm2" runat="server" /></td><td><asp:Literal ID="ls2" runat="server" /></td><td><asp:Literal ID="lus2" runat="server" /></td><td><asp:Literal ID="lpd2" runat="server" /></td><td><asp:Label ID="lt2" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lm3" runat="server" /></td><td><asp:Literal ID="ls3" runat="server" /></td><td><asp:Literal ID="lus3" runat="server" /></td><td><asp:Literal ID="lpd3" runat="server" /></td><td><asp:Label ID="lt3" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lm4" runat="server" /></td><td><asp:Literal ID="ls4" runat="server" /></td><td><asp:Literal ID="lus4" runat="server" /></td><td><asp:Literal ID="lpd4" runat="server" /></td><td><asp:Label ID="lt4" runat="server" /></td></tr>
    </table>
    <p><a href="Reporting_Trending.aspx">本年各类别问题数</a></p>
</asp:Content>
