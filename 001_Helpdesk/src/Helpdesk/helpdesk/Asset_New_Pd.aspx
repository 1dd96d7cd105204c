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
            <tr><td></td><td><input type="submit" value="保存盘点" /></td></tr>
        </table>
    </asp:Panel>
    </form>
</body>
</html>
