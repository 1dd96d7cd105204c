<%@ Page Language="C#" AutoEventWireup="true" Inherits="Admin.Admin.UserTb_Ad" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>域用户同步</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Label ID="lbl_result" runat="server" />
    </form>
</body>
</html>
