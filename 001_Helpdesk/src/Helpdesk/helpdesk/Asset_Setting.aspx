<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Setting" Title="资产设置" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产设置: 列表参数</h2>
    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1">
        <LayoutTemplate><table class="list"><tr><th>种类</th><th>名称</th><th>上级</th><th>顺序</th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><%# Eval("types") %></td><td><%# HttpUtility.HtmlEncode(Eval("paramname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("parentname").ToString()) %></td><td><%# Eval("orderid") %></td></tr></ItemTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="ListView1" PageSize="50"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        SelectCommand="select * from helpdesk_pc_param order by types, orderid" />
</asp:Content>
