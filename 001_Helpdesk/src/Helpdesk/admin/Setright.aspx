<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Admin.Setright" %>
<%@ Register Assembly="CnWeb" Namespace="Dotnetcms.Controls" TagPrefix="dc" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>用户角色</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>用户 <asp:Label ID="lbl_username" runat="server" /> 的角色</h3>
        <dc:ListPicker ID="ctlRoles" runat="server" />
        <asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" />
        <a href="../Book/Admin/Userlists.aspx">返回用户列表</a>
    </div>
    </form>
</body>
</html>
