<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Stat" Title="资产统计" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产统计 (<asp:Label ID="lbl_total" runat="server" /> 条记录)</h2>
    <p><a href="Asset_Stat_Op.aspx?from=exe" target="_blank">记录当前资产数</a></p>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate>
            <table class="list"><tr><th>日期</th><th>在用资产数</th><th>说明</th></tr><tr id="itemPlaceholder" runat="server" /></table>
        </LayoutTemplate>
        <ItemTemplate>
            <tr><td><%# Eval("date") %></td><td><%# Eval("count") %></td><td><%# HttpUtility.HtmlEncode(Eval("note").ToString()) %></td></tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有统计记录</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="30">
        <Fields><asp:NextPreviousPagerField /></Fields>
    </asp:DataPager>
</asp:Content>
