<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.wx.AutoLogin_Qywx" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>企业微信登录</title>
</head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
