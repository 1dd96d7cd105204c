<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Admin.Ad_OU_Tongbu" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>域同步</title>
</head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
