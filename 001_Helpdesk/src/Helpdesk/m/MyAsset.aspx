<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.MyAsset" Title="我的资产" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>我的资产 (<asp:Label ID="lbl_count" runat="server" />)</h2>
    <ul>
    <asp:Repeater ID="rpt_asset" runat="server">
        <ItemTemplate><li><a href="pc_detail.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("pcname").ToString()) %></a> <%# HttpUtility.HtmlEncode(Eval("itasset").ToString()) %></li></ItemTemplate>
    </asp:Repeater>
    </ul>
</asp:Content>
