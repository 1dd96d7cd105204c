<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.PC.Software_Export" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>导出软件</title><link rel="stylesheet" href="../../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
        <h2>导出软件</h2>
        <p>部门 <asp:CheckBoxList ID="cbl_dept" runat="server" RepeatDirection="Horizontal" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:CheckBoxList></p>
        <p><asp:Button ID="Button1" runat="server" Text="导出" OnClick="Button1_Click" /></p>
    </form>
</body>
</html>
