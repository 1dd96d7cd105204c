<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="true" Inherits="Book.Admin.AdConfig" Title="域设置" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>域 (AD) 设置</h3>
    <p><asp:CheckBox ID="usead" runat="server" Text="使用域账户登录" AutoPostBack="true" OnCheckedChanged="usead_CheckedChanged" /></p>
    <asp:Panel ID="pnl" runat="server">
        <p>域设置 (LDAP 路径;区域名;管理账户;密码):</p>
        <asp:TextBox ID="txt_ad" runat="server" TextMode="MultiLine" Rows="4" Columns="90" />
        <p><asp:Button ID="ad" runat="server" Text="测试" OnClick="ad_Click" /></p>
    </asp:Panel>
    <p><asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" /></p>
</asp:Content>
