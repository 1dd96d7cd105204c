<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="true" Inherits="Appform.Admin.Config_Email" Title="邮件设置" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>邮件设置 (SMTP)</h3>
    <table class="form">
        <tr><td></td><td><label><input type="checkbox" id="cb_issendmail" runat="server" /> 发送邮件通知</label></td></tr>
        <tr><td>SMTP 服务器</td><td><asp:TextBox ID="txt_smtpserver" runat="server" Columns="50" /></td></tr>
        <tr><td>端口</td><td><asp:TextBox ID="txt_smtpport" runat="server" Columns="10" /> <label><input type="checkbox" id="cb_enablessl" runat="server" /> SSL</label></td></tr>
        <tr><td>用户名</td><td><asp:TextBox ID="txt_smtpusername" runat="server" Columns="50" /></td></tr>
        <tr><td>密码</td><td><asp:TextBox ID="txt_smtppassword" runat="server" TextMode="Password" Columns="50" /> (不改请留空)</td></tr>
        <tr><td>发件邮箱</td><td><asp:TextBox ID="txt_mailfrom" runat="server" Columns="50" /></td></tr>
        <tr><td>发件人名称</td><td><asp:TextBox ID="txt_displayname" runat="server" Columns="50" /></td></tr>
        <tr><td></td><td><asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" /> <asp:LinkButton ID="lb_switch" runat="server" OnClick="lb_switch_Click">改用 Exchange 设置</asp:LinkButton></td></tr>
        <tr><td>测试收件人</td><td><asp:TextBox ID="txt_text" runat="server" Columns="50" /> <asp:Button ID="btn_test" runat="server" Text="发送测试邮件" OnClick="btn_test_Click" /></td></tr>
    </table>
</asp:Content>
