<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_search" Title="采购查询" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>采购查询</h2>
    <p>编号 <asp:TextBox ID="txt_id" runat="server" Width="60" /> 申请人 <asp:TextBox ID="username" runat="server" />
        日期 <input id="txt_startdate" runat="server" type="text" /> - <input id="txt_enddate" runat="server" type="text" /></p>
    <p>审核状态 <asp:CheckBoxList ID="cbl_status" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow" />
        <asp:Button ID="Button3" runat="server" Text="查询" OnClick="Button3_Click" /></p>
    <asp:ListView ID="lv_lists" runat="server" OnItemCommand="lv_lists_ItemCommand" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate>
            <table class="list">
                <tr><th>编号</th><th>申请人</th><th>部门</th><th>原因</th><th>审核</th><th>进度</th><th>日期</th><th></th></tr>
                <tr id="itemPlaceholder" runat="server" />
            </table>
        </LayoutTemplate>
        <ItemTemplate>
            <tr><td><%# Eval("id") %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("appusername").ToString()) %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("appdept").ToString()) %></td>
                <td><%# HttpUtility.HtmlEncode(Eval("reason").ToString()) %></td>
                <td><%# Purchase.BLL.PurchaseHelper.FormatAudit(Eval("auditstatus").ToString()) %></td>
                <td><%# Purchase.BLL.PurchaseHelper.GetProcess(Eval("process").ToString()) %></td>
                <td><%# Eval("createdate") %></td>
                <td><asp:LinkButton ID="lb_del" runat="server" CommandName="del" CommandArgument='<%# Eval("id") %>' Text="取消" OnClientClick="return confirm('确定取消该申请?');" /></td></tr>
        </ItemTemplate>
        <EmptyDataTemplate><p>没有采购申请</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="Pager" runat="server" PagedControlID="lv_lists" PageSize="20">
        <Fields><asp:NextPreviousPagerField /></Fields>
    </asp:DataPager>
</asp:Content>
