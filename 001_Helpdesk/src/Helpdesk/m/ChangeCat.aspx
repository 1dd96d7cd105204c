<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.ChangeCat" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>改分类</title></head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:UpdatePanel ID="up_cat" runat="server">
            <ContentTemplate>
                <p><asp:DropDownList ID="ddl_category1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category1_SelectedIndexChanged" /></p>
                <p><asp:DropDownList ID="ddl_category2" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category2_SelectedIndexChanged" /></p>
                <p><asp:DropDownList ID="ddl_category3" runat="server" /></p>
            </ContentTemplate>
        </asp:UpdatePanel>
        <p><asp:Button ID="btn_reply" runat="server" Text="保存" OnClick="btn_reply_Click" /></p>
    </form>
</body>
</html>
