<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_apply" Title="采购申请" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>采购申请</h2>
    <table class="form">
        <tr><td>申请人</td><td><asp:TextBox ID="txt_appusername" runat="server" /> 部门 <asp:TextBox ID="txt_appdept" runat="server" /></td></tr>
        <tr><td>电话</td><td><asp:TextBox ID="txt_apptel" runat="server" /> 邮件 <asp:TextBox ID="txt_appemail" runat="server" /></td></tr>
        <tr><td>原因</td><td><asp:TextBox ID="txt_reason" runat="server" TextMode="MultiLine" Columns="50" />
            <asp:RequiredFieldValidator ID="rf_reason" runat="server" ControlToValidate="txt_reason" ErrorMessage="请填写原因" Display="Dynamic" /></td></tr>
        <tr><td>类别</td><td><asp:DropDownList ID="ddl_catname" runat="server" DataTextField="paramname" DataValueField="paramname" /></td></tr>
        <tr><td>物品</td><td><asp:TextBox ID="txt_productname" runat="server" />
            <asp:RequiredFieldValidator ID="rf_productname" runat="server" ControlToValidate="txt_productname" ErrorMessage="请填写物品" Display="Dynamic" />
            数量 <asp:TextBox ID="txt_number" runat="server" Width="50" Text="1" /></td></tr>
        <tr><td>说明</td><td><asp:TextBox ID="txt_intro" runat="server" /></td></tr>
        <tr><td></td><td><asp:Button ID="btn_submit" runat="server" Text="提交申请" OnClick="btn_submit_Click" /></td></tr>
    </table>
</asp:Content>
