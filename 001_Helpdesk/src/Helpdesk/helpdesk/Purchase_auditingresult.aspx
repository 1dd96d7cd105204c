<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_auditingresult" Title="审核结果通知" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>审核结果通知 <asp:Label ID="lbl_result" runat="server" /></h2>
    <table class="form">
        <tr><td>收件人</td><td><asp:TextBox ID="to" runat="server" Width="400" /></td></tr>
        <tr><td>抄送</td><td><asp:TextBox ID="cc" runat="server" Width="400" /></td></tr>
        <tr><td>内容</td><td><asp:TextBox ID="note" runat="server" TextMode="MultiLine" Rows="5" Columns="60" /></td></tr>
        <tr><td></td><td><asp:Button ID="Button1" runat="server" Text="发送邮件" OnClick="Button1_Click" /></td></tr>
    </table>
</asp:Content>
