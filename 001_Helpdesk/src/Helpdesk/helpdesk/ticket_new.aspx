<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Ticket_new" Title="提交问题" %>
<%@ Register TagPrefix="ed" Namespace="Dotnet.Controls" Assembly="CnWeb" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
    <script type="text/javascript">
        // popuseranddept.aspx and PopPc.aspx hand back their choice as fields joined by '$', in the order of the fields given here
        var opfields = [];
        function pop(url, fields) { opfields = fields; window.open(url, 'pop', 'width=760,height=520'); return false; }
        function SetOpValue(v) { if (v == '') return; var a = v.split('$'); for (var i = 0; i < opfields.length; i++) document.getElementById(opfields[i]).value = a[i]; }
    </script>
    <h2>提交问题</h2>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>分类
                <asp:DropDownList ID="ddl_category1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category1_SelectedIndexChanged" />
                <asp:DropDownList ID="ddl_category2" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category2_SelectedIndexChanged" />
                <asp:DropDownList ID="ddl_category3" runat="server" />
            </p>
        </ContentTemplate>
    </asp:UpdatePanel>
    <table class="form">
        <tr><td>标题</td><td><asp:TextBox ID="txt_title" runat="server" Width="400" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txt_title" ErrorMessage="请填写标题" Display="Dynamic" /></td></tr>
        <tr><td>优先级</td><td><asp:DropDownList ID="ddl_priority" runat="server" /> 状态 <asp:DropDownList ID="ddl_status" runat="server" /></td></tr>
        <tr><td>联系人</td><td><asp:TextBox ID="txt_contactname" runat="server" />
            <a href="popuseranddept.aspx" onclick="return pop(this.href, ['<%= txt_contactname.ClientID %>', '<%= txt_contactdept.ClientID %>', '<%= txt_contacttel.ClientID %>', '<%= txt_contactemail.ClientID %>'])">选择</a>
            <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txt_contactname" ErrorMessage="请填写联系人" Display="Dynamic" /></td></tr>
        <tr><td>部门</td><td><asp:TextBox ID="txt_contactdept" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txt_contactdept" ErrorMessage="请填写部门" Display="Dynamic" />
            <div class="menu-depts"><asp:Literal ID="lb_dept" runat="server" /></div></td></tr>
        <tr><td>电话</td><td><asp:TextBox ID="txt_contacttel" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txt_contacttel" ErrorMessage="请填写电话" Display="Dynamic" /></td></tr>
        <tr><td>邮件</td><td><asp:TextBox ID="txt_contactemail" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txt_contactemail" ErrorMessage="请填写邮件" Display="Dynamic" /></td></tr>
        <tr><td>内容</td><td><ed:HtmlEdit ID="txt_contents" runat="server" /></td></tr>
        <tr><td>资产编号</td><td><asp:TextBox ID="assettag" runat="server" /> 序列号 <asp:TextBox ID="serial" runat="server" />
            <a href="PopPc.aspx" onclick="return pop(this.href, ['<%= assettag.ClientID %>', '<%= serial.ClientID %>', '<%= os.ClientID %>', '<%= pcname.ClientID %>', '<%= txt_mainboardserialno.ClientID %>', '<%= txt_mainboardmanufacturer.ClientID %>'])">选择</a></td></tr>
        <tr><td>计算机名</td><td><asp:TextBox ID="pcname" runat="server" /> IP <asp:TextBox ID="ip" runat="server" /></td></tr>
        <tr><td>操作系统</td><td><asp:TextBox ID="os" runat="server" /> 32位 <asp:TextBox ID="bit32" runat="server" /></td></tr>
        <tr><td>浏览器</td><td><asp:TextBox ID="ie" runat="server" /> 登记人 <asp:TextBox ID="usercheck" runat="server" /></td></tr>
        <tr><td>主板</td><td><asp:TextBox ID="txt_mainboardmanufacturer" runat="server" /> 主板序列号 <asp:TextBox ID="txt_mainboardserialno" runat="server" /></td></tr>
        <tr><td></td><td><asp:Button ID="Button1" runat="server" Text="提交" OnClick="Button1_Click" /></td></tr>
    </table>
</asp:Content>
