<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.pcinfo" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>资产信息</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>资产信息</h2>
    <p>名称 <asp:TextBox ID="pcname" runat="server" ReadOnly="true" /></p>
    <p>编号 <asp:TextBox ID="assettag" runat="server" ReadOnly="true" /></p>
    <p>使用人 <asp:TextBox ID="enduser" runat="server" /></p>
    <p>姓名 <asp:TextBox ID="displayname" runat="server" /></p>
    <p>部门 <asp:TextBox ID="dept" runat="server" /></p>
    <p>备注 <asp:TextBox ID="note" runat="server" /></p>
    <p><asp:LinkButton ID="s" runat="server" Text="保存使用人" OnClick="save_Click" /></p>
    </form>
</body>
</html>
