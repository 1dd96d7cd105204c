<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Deny" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>拒绝访问</title>
    <link rel="stylesheet" href="css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="box">
        <h1>拒绝访问</h1>
        <p>您没有访问此页面的权限。</p>
        <p><a href="helpdesk/Default.aspx">返回首页</a></p>
    </div>
    </form>
</body>
</html>
