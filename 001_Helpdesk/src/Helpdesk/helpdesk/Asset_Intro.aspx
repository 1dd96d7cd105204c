<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Intro" Title="资产概况" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产概况</h2>
    <asp:HiddenField ID="hf_gb" runat="server" /><asp:HiddenField ID="hf_normal" runat="server" />
    <table class="list">
        <tr><th>部门</th><th>在用</th><th>在库</th><th>调拨</th><th>报废</th></tr>
        <asp:Repeater ID="rpt_pc" runat="server">
            <ItemTemplate><tr><td><%# HttpUtility.HtmlEncode(Eval("部门").ToString()) %></td><td><%# Eval("在用") %></td><td><%# Eval("在库") %></td><td><%# Eval("调拨") %></td><td><%# Eval("报废") %></td></tr></ItemTemplate>
        </asp:Repeater>
    </table>
    <h3>保修到期</h3>
    <p>一个月内 <asp:Label ID="lbl_1" runat="server" />, 一到两个月 <asp:Label ID="lbl_2" runat="server" />, 两到三个月 <asp:Label ID="lbl_3" runat="server" />, 已过期 <asp:Label ID="lbl_0" runat="server" /></p>
</asp:Content>
