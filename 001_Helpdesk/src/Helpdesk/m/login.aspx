<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Login" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta name="viewport" content="width=device-width, initial-scale=1" />
    <meta charset="utf-8" />
    <title>登录 - Helpdesk</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body class="login">
    <form id="form1" runat="server">
    <div class="box">
        <h1>Helpdesk 登录</h1>
        <p>
            <label for="txt_username">用户名</label>
            <asp:TextBox ID="txt_username" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txt_username" ErrorMessage="请输入用户名" Display="Dynamic" />
        </p>
        <p>
            <label for="txt_pwd">密码</label>
            <asp:TextBox ID="txt_pwd" runat="server" TextMode="Password" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txt_pwd" ErrorMessage="请输入密码" Display="Dynamic" />
        </p>
        <asp:PlaceHolder ID="ph_ad" runat="server" Visible="false">
            <p>
                <label for="ddl_area">区域</label>
                <asp:DropDownList ID="ddl_area" runat="server" />
            </p>
        </asp:PlaceHolder>
        <p>
            <asp:Button ID="Button1" runat="server" Text="登录" OnClick="Button1_Click" />
        </p>
        <p>
            <a href="../register.aspx">注册</a> | <a href="../getpassword.aspx">忘记密码</a>
        </p>
    </div>
    </form>
</body>
</html>
