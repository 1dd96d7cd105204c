<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_PJ_New" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>配件</title><link rel="stylesheet" href="../css/site.css" /><script src="../js/assetform.js"></script></head>
<body>
    <form id="form1" runat="server">
    <h2>配件</h2>
    <asp:Panel ID="pnl1" runat="server">
        <table class="form">
            <tr><td>名称</td><td><asp:TextBox ID="assetname" runat="server" /><asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="assetname" ErrorMessage="*" /></td></tr>
            <tr><td>资产编号</td><td><asp:TextBox ID="assettag" runat="server" /><asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="assettag" ErrorMessage="*" /></td></tr>
            <tr><td>序列号</td><td><asp:TextBox ID="serial" runat="server" /></td></tr>
            <tr><td>类型</td><td><asp:DropDownList ID="types" runat="server" /><asp:RequiredFieldValidator ID="rf" runat="server" ControlToValidate="types" ErrorMessage="*" /></td></tr>
            <tr><td>存放地点</td><td><asp:DropDownList ID="storeplace" runat="server" AppendDataBoundItems="true"><asp:ListItem Value=""></asp:ListItem></asp:DropDownList></td></tr>
            <tr><td>归属</td><td><asp:DropDownList ID="belongto" runat="server" AppendDataBoundItems="true"><asp:ListItem Value=""></asp:ListItem></asp:DropDownList></td></tr>
            <tr><td>使用人</td><td><asp:TextBox ID="enduser" runat="server" /> <asp:TextBox ID="displayname" runat="server" /> <asp:TextBox ID="dept" runat="server" /></td></tr>
            <tr><td>状态</td><td><asp:DropDownList ID="usestatus" runat="server" /><asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="usestatus" ErrorMessage="*" /></td></tr>
            <tr><td>主设备</td><td><asp:TextBox ID="pcid" runat="server" /> <asp:TextBox ID="pcassettag" runat="server" /> <asp:HyperLink ID="a_poppc" runat="server" NavigateUrl="Pop_Asset2.aspx" Target="_blank" Text="选择" onclick="return !window.open(this.href, 'pop_asset', 'width=760,height=520')" /></td></tr>
            <tr><td>购买日期</td><td><asp:TextBox ID="buydate" runat="server" /> 过保日期 <asp:TextBox ID="expiredate" runat="server" /></td></tr>
            <tr><td>供应商</td><td><asp:TextBox ID="supplyname" runat="server" /> 金额 <asp:TextBox ID="money" runat="server" /></td></tr>
            <tr><td>备注</td><td><asp:TextBox ID="note" runat="server" TextMode="MultiLine" /></td></tr>
        </table>
    </asp:Panel>
    <asp:PlaceHolder ID="ph_new" runat="server" />
    <asp:PlaceHolder ID="ph_edit" runat="server" Visible="false"><p>附件: <asp:Label ID="lbl_attachments" runat="server" /></p></asp:PlaceHolder>
    <p><button type="button" onclick="return saveAssetForm('pnl1', 'PC/asset_pj_new_handle.aspx', <%= id %>)">保存</button> <span id="save_result"></span></p>
    </form>
</body>
</html>
