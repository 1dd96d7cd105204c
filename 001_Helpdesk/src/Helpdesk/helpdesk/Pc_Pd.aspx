<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pc_Pd" Title="资产盘点" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产盘点 (<asp:Label ID="lbl_total" runat="server" />)</h2>
    <p>状态 <asp:DropDownList ID="ddl_usestatus" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>在用</asp:ListItem><asp:ListItem>在库</asp:ListItem><asp:ListItem>调拨</asp:ListItem></asp:DropDownList>
        用途 <asp:DropDownList ID="ddl_usetype" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        盘点结果 <asp:DropDownList ID="ddl_pdresult" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>相符</asp:ListItem><asp:ListItem>不相符</asp:ListItem></asp:DropDownList>
        关键字 <asp:TextBox ID="txt_key" runat="server" /> <asp:Button ID="btn_search" runat="server" Text="查询" OnClick="btn_search_Click" />
        每页 <asp:DropDownList ID="ddl_count" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_count_SelectedIndexChanged" /></p>
    <asp:RadioButtonList ID="rbl_expstatus" runat="server" RepeatDirection="Horizontal" AutoPostBack="true" OnSelectedIndexChanged="rbl_expstatus_SelectedIndexChanged">
        <asp:ListItem Value="0" Selected="True">全部</asp:ListItem><asp:ListItem Value="1">一个月内过保</asp:ListItem><asp:ListItem Value="2">两个月内过保</asp:ListItem>
        <asp:ListItem Value="3">三个月内过保</asp:ListItem><asp:ListItem Value="4">已过保</asp:ListItem>
    </asp:RadioButtonList>
    <input type="hidden" name="hf_ids" id="hf_ids" />
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate><table class="list"><tr><th>编号</th><th>名称</th><th>状态</th><th>使用人</th><th>用途</th><th>过保</th><th>结果</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><%# HttpUtility.HtmlEncode(Eval("code").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("name").ToString()) %></td><td><%# Eval("usestatus") %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("displayname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("usetype").ToString()) %></td>
            <td><%# string.Format("{0:yyyy-MM-dd}", Eval("expiredate")) %></td><td><%# Eval("lastpdresult") %></td><td><a href="Asset_New_Pd.aspx?id=<%# Eval("id") %>">盘点</a></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有资产</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="20"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
    <p><asp:LinkButton ID="lb_del" runat="server" Text="删除选中" OnClick="lb_del_Click" /> <asp:LinkButton ID="lb_rebind" runat="server" Text="刷新" OnClick="ReBind" /></p>
</asp:Content>
