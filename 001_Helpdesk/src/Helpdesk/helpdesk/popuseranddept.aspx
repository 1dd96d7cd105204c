<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.popuseranddept" %>
<%@ Register TagPrefix="mv" Namespace="MoverControl" Assembly="CnWeb" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta charset="utf-8" /><title>选择</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
        <p><asp:TextBox ID="txtAD" runat="server" /> <asp:Button ID="Search" runat="server" Text="查找" OnClick="Search_Click" /></p>
        <mv:bhMover ID="BhMover1" runat="server" />
        <p><asp:Button ID="Close" runat="server" Text="确定" OnClick="Button1_Click" /></p>
    </form>
</body>
</html>
