<%@ Page Language="C#" AutoEventWireup="true" Inherits="Survery.Pages" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>问卷调查</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h2><asp:Label ID="lbl_title" runat="server" /></h2>
        <asp:Label ID="lbl_expiredate" runat="server" /> <asp:Label ID="lblactivename" runat="server" />
        <table class="form">
            <tr><td>姓名</td><td colspan="3"><asp:TextBox ID="truename" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="truename" ErrorMessage="请输入姓名" Display="Dynamic" /></td></tr>
            <tr><td>部门</td><td colspan="3"><asp:TextBox ID="dept" runat="server" /></td></tr>
            <tr><td>邮箱</td><td colspan="3"><asp:TextBox ID="email" runat="server" /></td></tr>
            <tr><td>手机</td><td colspan="3"><asp:TextBox ID="mobile" runat="server" /></td></tr>
            <asp:Panel ID="content" runat="server" />
        </table>
        <asp:Button ID="Button1" runat="server" Text="提交" OnClick="Button1_Click" />
    </div>
    </form>
</body>
</html>
