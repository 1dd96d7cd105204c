<%@ Page Language="C#" AutoEventWireup="true" Inherits="Worklog.Weekly_Export" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>导出工作报告</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Button ID="Button1" runat="server" Text="导出 Excel" OnClick="Button1_Click" />
    </form>
</body>
</html>
