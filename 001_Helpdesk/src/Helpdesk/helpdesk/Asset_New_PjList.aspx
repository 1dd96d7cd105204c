<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_PjList" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>配件</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>资产的配件</h2>
    <asp:ListView ID="lv_lists" runat="server" DataSourceID="sds">
        <LayoutTemplate><table class="list"><tr><th>名称</th><th>编号</th><th>序列号</th><th>状态</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><a href="Asset_PJ_New.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("assetname").ToString()) %></a></td><td><%# HttpUtility.HtmlEncode(Eval("assettag").ToString()) %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("serial").ToString()) %></td><td><%# Eval("usestatus") %></td>
            <td><a href="Asset_New_PjList.aspx?t=unbind&amp;id=<%# Eval("id") %>&amp;pcid=<%# Eval("pcid") %>" onclick="return unbind(this.href)">解除绑定</a></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有配件</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:SqlDataSource ID="sds" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        SelectCommand="select * from helpdesk_asset_pj where pcid=@id order by id desc">
        <SelectParameters><asp:QueryStringParameter Name="id" QueryStringField="id" Type="Int32" DefaultValue="0" /></SelectParameters>
    </asp:SqlDataSource>
    <p><a href="Pop_SelectPj.aspx?pcid=<%= HttpUtility.UrlEncode(Request.QueryString["id"]) %>">绑定配件</a> | <a href="Asset_PJ_New.aspx?pcid=<%= HttpUtility.UrlEncode(Request.QueryString["id"]) %>">新配件</a></p>
    <script>
        // t=unbind frees the part and ends without a page (an answer for a script); then the parts list again
        function unbind(url) {
            var xhr = new XMLHttpRequest();
            xhr.open("GET", url);
            xhr.onload = function () { location.href = "Asset_New_PjList.aspx?id=<%= id %>"; };
            xhr.send();
            return false;
        }
    </script>
    </form>
</body>
</html>
