<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_addeditrepair" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>维修记录</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>维修记录</h2>
    <table class="form">
        <tr><td>设备类型</td><td><asp:DropDownList ID="ddl_assettype" runat="server"><asp:ListItem Value="PC">PC</asp:ListItem><asp:ListItem Value="资材">资材</asp:ListItem></asp:DropDownList></td></tr>
        <tr><td>设备名称</td><td><asp:TextBox ID="txt_assetname" runat="server" /></td></tr>
        <tr><td>处理</td><td><asp:CheckBoxList ID="cb_questionenum" runat="server" RepeatDirection="Horizontal" /></td></tr>
        <tr><td>备注</td><td><asp:TextBox ID="txt_note" runat="server" TextMode="MultiLine" /></td></tr>
    </table>
    <p><asp:Button ID="Button1" runat="server" Text="保存" OnClick="add_Click" /> <a href="pc_hdrepairlist.aspx">维修记录列表</a></p>
    </form>
</body>
</html>
