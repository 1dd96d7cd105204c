<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax.pc_note" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta charset="utf-8" /><title>备注</title></head>
<body>
    <form id="form1" runat="server">
        <p><asp:Label ID="lbl_name" runat="server" /></p>
        <p><asp:TextBox ID="txt_note" runat="server" TextMode="MultiLine" Rows="5" Columns="50" /></p>
        <p><asp:Button ID="btn_save" runat="server" Text="保存" OnClick="btn_save_Click" /></p>
    </form>
</body>
</html>
