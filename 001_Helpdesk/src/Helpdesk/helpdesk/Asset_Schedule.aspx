<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Schedule" Title="盘点计划" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>盘点计划</h2>
    <asp:ListView ID="lv" runat="server" OnPagePropertiesChanging="lv_PagePropertiesChanging">
        <LayoutTemplate><table class="list"><tr><th>名称</th><th>开始</th><th>结束</th><th>创建人</th><th>说明</th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><a href="Pc_Pd.aspx?sid=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("name").ToString()) %></a></td><td><%# Eval("begintime") %></td><td><%# Eval("endtime") %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("opname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("note").ToString()) %></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有盘点计划</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv" PageSize="20"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
</asp:Content>
