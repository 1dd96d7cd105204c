<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_CK_Details" Title="出入库明细" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>出入库明细</h2>
    <p>类型 <asp:DropDownList ID="ddl_optype" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem Value="入库">入库</asp:ListItem><asp:ListItem Value="出库">出库</asp:ListItem></asp:DropDownList>
        物品 <asp:TextBox ID="txt_code" runat="server" /> 领用人 <asp:TextBox ID="txt_name" runat="server" /> 单号 <asp:TextBox ID="txt_orderno" runat="server" />
        日期 <asp:TextBox ID="txt_from1" runat="server" Width="90" /> - <asp:TextBox ID="txt_to1" runat="server" Width="90" />
        <asp:Button ID="btn_search" runat="server" Text="查询" OnClick="btn_search_Click" /></p>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate><table class="list"><tr><th>类型</th><th>单号</th><th>物品</th><th>编号</th><th>数量</th><th>领用人</th><th>部门</th><th>日期</th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><%# Eval("optype") %></td><td><%# HttpUtility.HtmlEncode(Eval("orderno").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("proname").ToString()) %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("procode").ToString()) %></td><td><%# Eval("num") %></td><td><%# HttpUtility.HtmlEncode(Eval("lydisplayname").ToString()) %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("lydept").ToString()) %></td><td><%# Eval("cdate") %></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有记录</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="30"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
</asp:Content>
