<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.getpassword" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>取回密码 - Helpdesk</title>
    <link rel="stylesheet" href="css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="box">
        <h1>取回密码</h1>
        <p>
            <label for="myemail">注册时的邮件</label>
            <asp:TextBox ID="myemail" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="myemail" ErrorMessage="请输入邮件" Display="Dynamic" />
            <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="myemail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="邮件格式不对" Display="Dynamic" />
        </p>
        <p><asp:Button ID="btn_getpassword" runat="server" Text="发送" OnClick="btn_getpassword_Click" /> <a href="login.aspx">登录</a></p>
    </div>
    </form>
</body>
</html>
