<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.ajax.tickets_time" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>工时</title></head>
<body>
    <form id="form1" runat="server">
        <p>工时 (小时) <asp:TextBox ID="txt_time" runat="server" Width="60" />
        <asp:Button ID="btnsubmit" runat="server" Text="保存" OnClick="btnsubmit_Click" /></p>
    </form>
</body>
</html>
