<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_detailsub" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>PC 明细</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <asp:Table ID="tb_sub" runat="server" CssClass="form" />
    <p><asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" /></p>
    </form>
</body>
</html>
