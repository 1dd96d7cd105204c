<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.QuickReply" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>回复</title></head>
<body>
    <form id="form1" runat="server">
        <p><asp:TextBox ID="txt_reply" runat="server" TextMode="MultiLine" Rows="5" />
            <asp:RequiredFieldValidator ID="rf" runat="server" ControlToValidate="txt_reply" ErrorMessage="请填写回复" Display="Dynamic" /></p>
        <p><asp:Button ID="btn_reply" runat="server" Text="回复" OnClick="btn_reply_Click" />
            <asp:Button ID="btn_replyclose" runat="server" Text="回复并关闭" OnClick="btn_replyclose_Click" /></p>
    </form>
</body>
</html>
