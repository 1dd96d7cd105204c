<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.MyProfile" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>我的资料 - Helpdesk</title>
    <link rel="stylesheet" href="css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="box wide">
        <h1>我的资料</h1>
        <p><a href="helpdesk/Default.aspx">首页</a> | <a href="logout.aspx">退出</a></p>
        <table class="form">
            <tr><td>用户名</td><td><asp:TextBox ID="username" runat="server" ReadOnly="true" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="username" ErrorMessage="*" Display="Dynamic" /></td></tr>
            <tr><td>新密码</td><td><asp:TextBox ID="password" runat="server" TextMode="Password" /> (不改则留空)</td></tr>
            <tr><td>姓名</td><td><asp:TextBox ID="txt_displayname" runat="server" /></td></tr>
            <tr><td>邮件</td><td><asp:TextBox ID="email" runat="server" /></td></tr>
            <tr><td>部门</td><td><asp:TextBox ID="department" runat="server" /></td></tr>
            <tr><td>电话</td><td><asp:TextBox ID="tel" runat="server" /></td></tr>
            <tr><td>手机</td><td><asp:TextBox ID="mobile" runat="server" /></td></tr>
            <tr><td>传真</td><td><asp:TextBox ID="fax" runat="server" /></td></tr>
            <tr><td>办公室</td><td><asp:TextBox ID="office" runat="server" /></td></tr>
            <tr><td>职务</td><td><asp:TextBox ID="txt_title" runat="server" /></td></tr>
            <tr><td>工号</td><td><asp:TextBox ID="txt_staffcode" runat="server" /></td></tr>
            <tr><td>头像</td><td><asp:TextBox ID="image_small" runat="server" /><asp:TextBox ID="image_big" runat="server" Visible="false" /></td></tr>
            <tr><td>性别</td><td><asp:DropDownList ID="ddl_sex" runat="server"><asp:ListItem Value="男">男</asp:ListItem><asp:ListItem Value="女">女</asp:ListItem></asp:DropDownList></td></tr>
            <tr><td>简介</td><td><asp:TextBox ID="txt_intro" runat="server" TextMode="MultiLine" /></td></tr>
            <tr><td></td><td><asp:Button ID="submit" runat="server" Text="保存" OnClick="submit_Click" /></td></tr>
        </table>
    </div>
    </form>
</body>
</html>
