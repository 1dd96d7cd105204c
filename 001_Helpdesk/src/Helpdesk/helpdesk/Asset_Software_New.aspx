<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Software_New" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>软件</title><link rel="stylesheet" href="../css/site.css" /><script src="../js/assetform.js"></script></head>
<body>
    <form id="form1" runat="server">
    <h2>软件</h2>
    <asp:Panel ID="pnl1" runat="server">
        <table class="form">
            <tr><td>软件名称</td><td><asp:TextBox ID="softwarename" runat="server" /><asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="softwarename" ErrorMessage="*" /></td></tr>
            <tr><td>供应商</td><td><asp:TextBox ID="supplyname" runat="server" /> 序列号 <asp:TextBox ID="serial" runat="server" /></td></tr>
            <tr><td>类型</td><td><asp:DropDownList ID="types" runat="server" AppendDataBoundItems="true"><asp:ListItem Value=""></asp:ListItem></asp:DropDownList>
                归属 <asp:DropDownList ID="belongto" runat="server" AppendDataBoundItems="true"><asp:ListItem Value=""></asp:ListItem></asp:DropDownList></td></tr>
            <tr><td>使用人</td><td><asp:TextBox ID="enduser" runat="server" /> <asp:TextBox ID="displayname" runat="server" /> <asp:TextBox ID="dept" runat="server" /></td></tr>
            <tr><td>版本</td><td><asp:TextBox ID="version" runat="server" /> 授权数 <asp:TextBox ID="limitedusers" runat="server" /></td></tr>
            <tr><td>购买日期</td><td><asp:TextBox ID="buydate" runat="server" /> 过保日期 <asp:TextBox ID="expiredate" runat="server" /> 金额 <asp:TextBox ID="money" runat="server" /></td></tr>
            <tr><td>操作系统</td><td><asp:Label ID="os" runat="server" /></td></tr>
            <tr><td>语言</td><td><asp:Label ID="lng" runat="server" /></td></tr>
            <tr><td>数据库</td><td><asp:Label ID="db" runat="server" /></td></tr>
            <tr><td>备注</td><td><asp:TextBox ID="note" runat="server" TextMode="MultiLine" /></td></tr>
        </table>
    </asp:Panel>
    <asp:PlaceHolder ID="ph_new" runat="server" />
    <asp:PlaceHolder ID="ph_edit" runat="server" Visible="false"><p>附件: <asp:Label ID="lbl_attachments" runat="server" /></p></asp:PlaceHolder>
    <p><button type="button" onclick="return saveAssetForm('pnl1', 'PC/asset_software_new_handle.aspx', <%= id %>)">保存</button> <span id="save_result"></span></p>
    </form>
</body>
</html>
