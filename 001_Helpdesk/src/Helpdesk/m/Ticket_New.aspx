<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.Ticket_New" Title="提交问题" %>
<script runat="server">
    // The form's submit: files the ticket through TicketsHelper, as the desktop page does, and opens it.
    protected void btn_submit_Click(object sender, EventArgs e)
    {
        if (!Page.IsValid) return;
        int id = Helpdesk.BLL.TicketsHelper.InsertTicket(0, "", 0, "", 0, "", txt_title.Text, ddl_priority.SelectedItem.Text, "unsolved", txt_contents.Text,
            txt_contactname.Text, txt_contactdept.Text, txt_contacttel.Text, txt_contactemail.Text, assettag.Text, serial.Text, os.Text, pcname.Text,
            ip.Text, bit32.Text, usercheck.Text, ie.Text, txt_mainboardserialno.Text, txt_mainboardmanufacturer.Text, uid, username, txt_contactemail.Text);
        Response.Redirect("Ticket_View.aspx?id=" + id);
    }
</script>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>提交问题</h2>
    <p>标题<br /><asp:TextBox ID="txt_title" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txt_title" ErrorMessage="请填写标题" Display="Dynamic" /></p>
    <p>优先级<br /><asp:DropDownList ID="ddl_priority" runat="server">
        <asp:ListItem>低</asp:ListItem><asp:ListItem Selected="True">中</asp:ListItem><asp:ListItem>高</asp:ListItem><asp:ListItem>紧急</asp:ListItem></asp:DropDownList></p>
    <p>内容<br /><asp:TextBox ID="txt_contents" runat="server" TextMode="MultiLine" Rows="5" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txt_contents" ErrorMessage="请填写内容" Display="Dynamic" /></p>
    <p>联系人<br /><asp:TextBox ID="txt_contactname" runat="server" /></p>
    <p>部门<br /><asp:TextBox ID="txt_contactdept" runat="server" /></p>
    <p>电话<br /><asp:TextBox ID="txt_contacttel" runat="server" /></p>
    <asp:PlaceHolder ID="ph_email" runat="server"><p>邮件<br /><asp:TextBox ID="txt_contactemail" runat="server" /></p></asp:PlaceHolder>
    <p><asp:TextBox ID="txt_domain" runat="server" Visible="false" /></p>
    <div style="display:none">
        <asp:TextBox ID="assettag" runat="server" /><asp:TextBox ID="serial" runat="server" /><asp:TextBox ID="os" runat="server" />
        <asp:TextBox ID="pcname" runat="server" /><asp:TextBox ID="ip" runat="server" /><asp:TextBox ID="bit32" runat="server" />
        <asp:TextBox ID="usercheck" runat="server" /><asp:TextBox ID="ie" runat="server" />
        <asp:TextBox ID="txt_mainboardserialno" runat="server" /><asp:TextBox ID="txt_mainboardmanufacturer" runat="server" />
    </div>
    <p><asp:Button ID="btn_submit" runat="server" Text="提交" OnClick="btn_submit_Click" /></p>
</asp:Content>
