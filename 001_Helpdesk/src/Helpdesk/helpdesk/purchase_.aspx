<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.purchase_" Title="采购" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>采购</h2>
    <asp:TreeView ID="tv_nav" runat="server">
        <Nodes><asp:TreeNode Text="采购申请" NavigateUrl="Purchase_apply.aspx" /><asp:TreeNode Text="采购查询" NavigateUrl="Purchase_search.aspx" /></Nodes>
    </asp:TreeView>
    <asp:Panel ID="pnl_support" runat="server"><p><a href="Purchase_setting.aspx">采购设置</a></p></asp:Panel>
</asp:Content>
