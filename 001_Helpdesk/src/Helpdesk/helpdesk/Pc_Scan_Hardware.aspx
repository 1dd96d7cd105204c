<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pc_Scan_Hardware" Title="扫描数据" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>登录扫描的硬件</h2>
    <p>关键字 <asp:TextBox ID="txt_key" runat="server" /> <asp:Button ID="btn_search" runat="server" Text="查询" OnClick="btn_search_Click" />
        <asp:Button ID="btn_export" runat="server" Text="导出" OnClick="btn_export_Click" /></p>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate><table class="list"><tr><th>计算机名</th><th>登录名</th><th>IP</th><th>BIOS</th><th>序列号</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><%# HttpUtility.HtmlEncode(Eval("pcname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("loginname").ToString()) %></td><td><%# Eval("ip") %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("bios_manufacturer").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("bios_serialnumber").ToString()) %></td>
            <td><a href="Asset_Scan_Detail.aspx?id=<%# Eval("id") %>">明细</a></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有扫描数据</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="30"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
</asp:Content>
