<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pop_SelectPj" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>选择配件</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <p>类型 <asp:DropDownList ID="ddl_types" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        关键字 <asp:TextBox ID="txt_key" runat="server" /> <asp:Button ID="txt_search" runat="server" Text="查询" /></p>
    <asp:ListView ID="lv_lists" runat="server" DataSourceID="sds">
        <LayoutTemplate><table class="list"><tr><th>名称</th><th>编号</th><th>类型</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><%# HttpUtility.HtmlEncode(Eval("assetname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("assettag").ToString()) %></td><td><%# Eval("types") %></td>
            <td><a href="Pop_SelectPj.aspx?t=add&amp;id=<%# Eval("id") %>&amp;pcid=<%= HttpUtility.UrlEncode(Request.QueryString["pcid"]) %>" onclick="return bind(this.href)">绑定</a></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有未绑定的配件</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="20"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
    <asp:SqlDataSource ID="sds" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient" CancelSelectOnNullParameter="false"
        SelectCommand="select * from helpdesk_asset_pj where (pcid is null or pcid=0) and (@types='' or types=@types) and (@key='' or assetname+' '+assettag like '%'+@key+'%') order by id desc">
        <SelectParameters>
            <asp:ControlParameter Name="types" ControlID="ddl_types" PropertyName="SelectedValue" Type="String" ConvertEmptyStringToNull="false" />
            <asp:ControlParameter Name="key" ControlID="txt_key" PropertyName="Text" Type="String" ConvertEmptyStringToNull="false" />
        </SelectParameters>
    </asp:SqlDataSource>
    <script>
        // t=add binds the part and ends without a page (an answer for a script); then the asset's parts list
        function bind(url) {
            var xhr = new XMLHttpRequest();
            xhr.open("GET", url);
            xhr.onload = function () { location.href = "Asset_New_PjList.aspx?id=<%= HttpUtility.UrlEncode(Request.QueryString["pcid"]) %>"; };
            xhr.send();
            return false;
        }
    </script>
    </form>
</body>
</html>
