<%@ Control Language="C#" AutoEventWireup="true" Inherits="Purchase.UserControl.AppListUserControl" %>
<asp:ListView ID="lv_lists" runat="server" OnItemDataBound="lv_lists_ItemDataBound" OnItemCommand="lv_lists_ItemCommand">
    <LayoutTemplate><table class="list"><tr><th>编号</th><th>使用人</th><th>原因</th><th>审核</th><th>进度</th><th>日期</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
    <ItemTemplate><tr><td><%# Eval("id") %></td><td><asp:Label ID="lb_useritname" runat="server" /></td><td><%# HttpUtility.HtmlEncode(Eval("reason").ToString()) %></td>
        <td><asp:Label ID="lbl_auditstatus" runat="server" /></td><td><asp:Label ID="lbl_process" runat="server" /></td><td><%# Eval("createdate") %></td>
        <td><asp:LinkButton ID="lb_del" runat="server" CommandName="del" CommandArgument='<%# Eval("id") %>' Text="取消" /></td></tr></ItemTemplate>
    <EmptyDataTemplate><p>没有采购申请</p></EmptyDataTemplate>
</asp:ListView>
<asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="20"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
