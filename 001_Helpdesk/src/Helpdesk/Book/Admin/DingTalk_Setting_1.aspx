<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="true" Inherits="Book.Admin.DingTalk_Setting_1" Title="钉钉设置" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>钉钉设置</h3>
    <table class="form">
        <tr><td>CorpID</td><td><asp:TextBox ID="txt_corpid" runat="server" Columns="60" /></td></tr>
        <tr><td>AgentId</td><td><asp:TextBox ID="txt_agentId" runat="server" Columns="60" /></td></tr>
        <tr><td>AppKey</td><td><asp:TextBox ID="txt_appKey" runat="server" Columns="60" /></td></tr>
        <tr><td>AppSecret</td><td><asp:TextBox ID="txt_appSecret" runat="server" Columns="60" /></td></tr>
        <tr><td>自动登录地址</td><td><asp:TextBox ID="txt_Auto_Login_URL" runat="server" Columns="60" /></td></tr>
        <tr><td>应用首页地址</td><td><asp:TextBox ID="txt_url" runat="server" Columns="60" ReadOnly="true" /></td></tr>
        <tr><td>管理后台地址</td><td><asp:TextBox ID="txt_url2" runat="server" Columns="60" ReadOnly="true" /></td></tr>
        <tr><td></td><td>在钉钉开放平台把应用的首页地址设为 <asp:Label ID="lbl_tip3" runat="server" /></td></tr>
        <tr><td></td><td><asp:Button ID="btn_save" runat="server" Text="保存" OnClick="btn_save_Click" /></td></tr>
    </table>
</asp:Content>
