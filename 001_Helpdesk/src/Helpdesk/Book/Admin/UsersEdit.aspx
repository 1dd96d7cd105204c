<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.Admin.EditUser" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>用户资料</title>
    <link rel="stylesheet" href="../../css/site.css" />
    <script type="text/javascript">
        // ../Book/Popup.aspx hands back the chosen user as name$display name$mail
        function SetValue(v) { if (v == '') return; var a = v.split('$'); document.getElementById('username').value = a[0]; document.getElementById('txt_displayname').value = a[1]; document.getElementById('email').value = a[2]; }
    </script>
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>用户资料</h3>
        <table class="form">
            <tr><td>用户名</td><td><asp:TextBox ID="username" runat="server" />
                <% if (!username.ReadOnly) { %><a href="../Book/Popup.aspx" onclick="window.open(this.href, 'pop', 'width=760,height=520'); return false;">选择</a><% } %>
                <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="username" ErrorMessage="请输入用户名" Display="Dynamic" /></td></tr>
            <tr><td>密码</td><td><asp:TextBox ID="password" runat="server" TextMode="Password" /> (不改密码请留空)</td></tr>
            <tr><td>确认密码</td><td><asp:TextBox ID="confirmpassword" runat="server" TextMode="Password" />
                <asp:CompareValidator ID="cv_confirmpassword" runat="server" ControlToValidate="confirmpassword" ControlToCompare="password" ErrorMessage="两次输入的密码不同" Display="Dynamic" /></td></tr>
            <tr><td>邮件</td><td><asp:TextBox ID="email" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="email" ErrorMessage="请输入邮件" Display="Dynamic" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="email" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="邮件格式不对" Display="Dynamic" /></td></tr>
            <tr><td>部门</td><td><asp:TextBox ID="txt_department" runat="server" /><div class="deptmenu"><asp:Literal ID="lb_dept" runat="server" /></div></td></tr>
            <tr><td>姓名</td><td><asp:TextBox ID="txt_displayname" runat="server" /></td></tr>
            <tr><td>电话</td><td><asp:TextBox ID="tel" runat="server" /></td></tr>
            <tr><td>传真</td><td><asp:TextBox ID="fax" runat="server" /></td></tr>
            <tr><td>办公室</td><td><asp:TextBox ID="office" runat="server" /></td></tr>
            <tr><td>职务</td><td><asp:TextBox ID="txt_title" runat="server" /></td></tr>
            <tr><td>工号</td><td><asp:TextBox ID="txt_staffcode" runat="server" /></td></tr>
            <tr><td>头像</td><td><asp:TextBox ID="image_small" runat="server" /><asp:TextBox ID="image_big" runat="server" Visible="false" /></td></tr>
            <tr><td>性别</td><td><asp:DropDownList ID="ddl_sex" runat="server"><asp:ListItem Value="男">男</asp:ListItem><asp:ListItem Value="女">女</asp:ListItem></asp:DropDownList></td></tr>
            <tr><td></td><td><asp:CheckBox ID="cb_isstaff" runat="server" Text="员工" Checked="true" /> <asp:CheckBox ID="cb_ismgr" runat="server" Text="经理" /> <asp:CheckBox ID="cb_issec" runat="server" Text="秘书" /></td></tr>
            <tr><td>简介</td><td><asp:TextBox ID="txt_intro" runat="server" TextMode="MultiLine" /></td></tr>
            <tr><td></td><td>
                <asp:Button ID="update" runat="server" Text="更新" OnClick="update_Click" />
                <asp:Button ID="add" runat="server" Text="添加" OnClick="add_Click" />
                <asp:Button ID="del" runat="server" Text="删除" OnClick="del_Click" CausesValidation="false" OnClientClick="return confirm('确定删除该用户?');" />
                <a href="Userlists.aspx">返回用户列表</a></td></tr>
        </table>
    </div>
    </form>
</body>
</html>
