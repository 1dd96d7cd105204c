<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_Purchase" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>采购信息</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <input type="hidden" name="t" value="addpurchase" />
    <input type="hidden" name="id" value="<%= Request.QueryString["id"] %>" />
    <asp:Panel ID="pnl1" runat="server">
        <table class="form">
            <tr><td>供应商</td><td><asp:TextBox ID="supplyname" runat="server" /></td></tr>
            <tr><td>金额</td><td><asp:TextBox ID="amount" runat="server" /></td></tr>
            <tr><td>采购日期</td><td><asp:TextBox ID="purchasedate" runat="server" /></td></tr>
            <tr><td>过保日期</td><td><asp:TextBox ID="expiredate" runat="server" /></td></tr>
            <tr><td>联系人</td><td><asp:TextBox ID="contactname" runat="server" /></td></tr>
            <tr><td>联系电话</td><td><asp:TextBox ID="contacttel" runat="server" /></td></tr>
            <tr><td>备注</td><td><asp:TextBox ID="note" runat="server" /></td></tr>
            <tr><td>记录</td><td><asp:TextBox ID="purchaselogs" runat="server" TextMode="MultiLine" Rows="6" Columns="60" ReadOnly="true" /></td></tr>
            <tr><td></td><td><input type="submit" value="保存" onclick="return save(this.form)" /></td></tr>
        </table>
    </asp:Panel>
    <script>
        // t=addpurchase stores the record and ends without a page (an answer for a script); then the page again with its purchase log
        function save(form) {
            var xhr = new XMLHttpRequest();
            xhr.open("POST", form.action);
            xhr.onload = function () { location.href = form.action; };
            xhr.send(new URLSearchParams(new FormData(form)));
            return false;
        }
    </script>
    </form>
</body>
</html>
