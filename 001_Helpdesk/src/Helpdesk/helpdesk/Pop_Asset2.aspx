<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pop_Asset2" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>选择资产</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
        <p>关键字 <asp:TextBox ID="txt_key" runat="server" /> 状态 <asp:DropDownList ID="ddl_usestatus" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>在用</asp:ListItem><asp:ListItem>在库</asp:ListItem></asp:DropDownList></p>
        <p>资产列表由 Pop_Asset2.aspx?t=getdata&amp;page=1&amp;limit=20 给出</p>
    </form>
</body>
</html>
