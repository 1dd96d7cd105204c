<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m._default" Title="Helpdesk" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>Helpdesk</h2>
    <ul>
        <li><a href="Ticket_New.aspx">提交问题</a></li>
        <li><a href="../helpdesk/Ticket_my.aspx">我的问题</a></li>
        <li><a href="kb.aspx">知识库</a></li>
        <li><a href="MyAsset.aspx">我的资产</a></li>
        <asp:PlaceHolder ID="ph_dashboard" runat="server" Visible="false">
            <li><a href="Dashboard.aspx">工单处理</a></li>
            <li><a href="reporting.aspx">报表</a></li>
            <li><a href="pcpd.aspx">资产盘点</a></li>
        </asp:PlaceHolder>
    </ul>
</asp:Content>
