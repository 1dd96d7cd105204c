<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="true" Inherits="Appform.Admin.Config_Email_EWS" Title="邮件设置" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>邮件设置 (Exchange)</h3>
    <table class="form">
        <tr><td></td><td><label><input type="checkbox" id="cb_issendmail" runat="server" /> 发送邮件通知</label></td></tr>
        <tr><td>会议组织者</td><td><asp:TextBox ID="txt_organizer" runat="server" Columns="50" /></td></tr>
        <tr><td>用户名</td><td><asp:TextBox ID="txt_ews_username" runat="server" Columns="50" /></td></tr>
        <tr><td>密码</td><td><asp:TextBox ID="txt_ews_password" runat="server" TextMode="Password" Columns="50" /> (不改请留空)</td></tr>
        <tr><td>域</td><td><asp:TextBox ID="txt_ews_domain" runat="server" Columns="50" /></td></tr>
        <tr><td>Exchange Web Service 地址</td><td><asp:TextBox ID="txt_ews_exchangewebservice" runat="server" Columns="50" /></td></tr>
        <tr><td>Exchange 版本</td><td><asp:DropDownList ID="ddl_ews_exchangeversion" runat="server">
            <asp:ListItem Value="Exchange2007_SP1">Exchange2007_SP1</asp:ListItem>
            <asp:ListItem Value="Exchange2010">Exchange2010</asp:ListItem>
            <asp:ListItem Value="Exchange2010_SP1">Exchange2010_SP1</asp:ListItem>
            <asp:ListItem Value="Exchange2010_SP2">Exchange2010_SP2</asp:ListItem>
            <asp:ListItem Value="Exchange2013">Exchange2013</asp:ListItem>
        </asp:DropDownList></td></tr>
        <tr><td>发件邮箱</td><td><asp:TextBox ID="txt_ews_mail" runat="server" Columns="50" /></td></tr>
        <tr><td></td><td><asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" /> <asp:LinkButton ID="lb_switch" runat="server" OnClick="lb_switch_Click">改用 SMTP 设置</asp:LinkButton></td></tr>
        <tr><td>测试收件人</td><td><asp:TextBox ID="txt_text" runat="server" Columns="50" /> <asp:Button ID="btn_test" runat="server" Text="发送测试邮件" OnClick="btn_test_Click" /></td></tr>
    </table>
</asp:Content>
