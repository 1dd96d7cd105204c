<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_Pd" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>盘点</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <input type="hidden" name="t" value="addpd" />
    <input type="hidden" name="id" value="<%= id %>" />
    <asp:Panel ID="pnl1" runat="server">
        <table class="form">
            <tr><td>盘点日期</td><td><asp:TextBox ID="lastpddate" runat="server" /></td></tr>
            <tr><td>盘点人</td><td><asp:TextBox ID="lastpdusername" runat="server" /></td></tr>
            <tr><td>结果</td><td><asp:DropDownList ID="lastpdresult" runat="server"><asp:ListItem Value="相符">相符</asp:ListItem><asp:ListItem Value="不相符">不相符</asp:ListItem></asp:DropDownList></td></tr>
            <tr><td>备注</td><td><asp:TextBox ID="lastpdnote" runat="server" /></td></tr>
            <tr><td>记录</td><td><asp:TextBox ID="lastpdlogs" runat="server" TextMode="MultiLine" Rows="6" Columns="60" ReadOnly="true" /></td></tr>
            <tr><td></td><td><input type="submit" value="保存盘点" onclick="return save(this.form)" /></td></tr>
        </table>
    </asp:Panel>
    <script>
        // t=addpd stores the check and ends without a page (an answer for a script); then the page again with its check log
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
