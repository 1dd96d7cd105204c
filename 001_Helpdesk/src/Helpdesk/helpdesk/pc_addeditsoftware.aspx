<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_addeditsoftware" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta charset="utf-8" /><title>软件</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>软件</h2>
    <table class="form">
        <tr><td>名称</td><td><asp:TextBox ID="txt_softwarename" runat="server" /><asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txt_softwarename" ErrorMessage="请填写名称" Display="Dynamic" /></td></tr>
        <tr><td>厂商</td><td><asp:TextBox ID="txt_manufacturer" runat="server" /> 序列号 <asp:TextBox ID="txt_serialno" runat="server" /></td></tr>
        <tr><td>类型</td><td><asp:DropDownList ID="ddl_types" runat="server" /></td></tr>
        <tr><td>购买日期</td><td><asp:TextBox ID="txt_buydate" runat="server" /></td></tr>
        <tr><td>预留</td><td><asp:TextBox ID="txt_prezver1" runat="server" /> <asp:TextBox ID="txt_prezver2" runat="server" /></td></tr>
        <tr><td>备注</td><td><asp:TextBox ID="txt_note" runat="server" TextMode="MultiLine" /></td></tr>
    </table>
    <p><asp:Button ID="btn_add" runat="server" Text="添加" OnClick="softadd_Click" />
        <asp:Button ID="btn_update" runat="server" Text="更新" OnClick="updated_Click" />
        <asp:Button ID="btn_del" runat="server" Text="删除" OnClick="del_Click" CausesValidation="false" OnClientClick="return confirm('确定删除?');" />
        <asp:Button ID="Button2" runat="server" Text="返回" OnClick="Button3_Click" CausesValidation="false" /></p>
    </form>
</body>
</html>
