<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.PC_List_Field" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>列表字段</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
        <h2>资产列表显示的字段</h2>
        <asp:CheckBoxList ID="cbl_fileds" runat="server" RepeatColumns="4" />
        <p><asp:Button ID="btn_update" runat="server" Text="保存" OnClick="btn_update_Click" /></p>
    </form>
</body>
</html>
