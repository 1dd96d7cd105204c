<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.Book.Popup" %>
<%@ Register Assembly="CnWeb" Namespace="MoverControl" TagPrefix="bh" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>选择用户</title>
    <link rel="stylesheet" href="../../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <asp:TextBox ID="txtAD" runat="server" />
        <asp:Button ID="Search" runat="server" Text="查找" OnClick="Search_Click" />
        <bh:bhMover ID="BhMover1" runat="server" />
        <asp:Button ID="Close" runat="server" Text="确定" OnClick="Button1_Click" />
    </div>
    </form>
</body>
</html>
