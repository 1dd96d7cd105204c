<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.PC_detail" Title="PC" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>PC</h2>
    <table class="form">
        <tr><td>计算机名</td><td><asp:TextBox ID="txt_pcname" runat="server" /> 资产编号 <asp:TextBox ID="txt_assettag" runat="server" /></td></tr>
        <tr><td>规格</td><td><asp:DropDownList ID="ddl_spec" runat="server" /> 序列号 <asp:TextBox ID="txt_serial" runat="server" /></td></tr>
        <tr><td>部门</td><td><asp:DropDownList ID="ddl_dept" runat="server" /> 使用人 <asp:TextBox ID="txt_enduser" runat="server" /></td></tr>
        <tr><td>用途</td><td><asp:DropDownList ID="ddl_usetype" runat="server" /> 状态 <asp:DropDownList ID="ddl_usestatus" runat="server" /></td></tr>
        <tr><td>系统</td><td><asp:DropDownList ID="ddl_os" runat="server" /> Office <asp:DropDownList ID="ddl_office" runat="server" /></td></tr>
        <tr><td>购买日期</td><td><asp:TextBox ID="txt_buydate" runat="server" /> 过保日期 <asp:TextBox ID="txt_expiredate" runat="server" /></td></tr>
        <tr><td>显示器</td><td><asp:TextBox ID="txt_display" runat="server" /> IP <asp:TextBox ID="txt_ip" runat="server" /></td></tr>
        <tr><td>主板</td><td><asp:TextBox ID="txt_mainboardmanufacture" runat="server" /> <asp:TextBox ID="txt_mainboardserialno" runat="server" /></td></tr>
        <tr><td>存放</td><td><asp:TextBox ID="txt_storeplace" runat="server" /></td></tr>
        <tr><td>预留</td><td><asp:TextBox ID="txt_prezver1" runat="server" /> <asp:TextBox ID="txt_prezver2" runat="server" /></td></tr>
        <tr><td>备注</td><td><asp:TextBox ID="txt_note" runat="server" TextMode="MultiLine" /></td></tr>
    </table>
    <h3>硬件</h3>
    <asp:Table ID="tb_hardware" runat="server" CssClass="form" />
    <h3>软件</h3>
    <asp:Table ID="tb_software" runat="server" CssClass="form" />
    <p><asp:Button ID="btn_update" runat="server" Text="保存" OnClick="btn_update_Click" />
        <asp:Button ID="btn_delete" runat="server" Text="删除" OnClick="btn_delete_Click" OnClientClick="return confirm('确定删除?');" />
        <a href="pc_addeditrepair.aspx">维修记录</a></p>
    <h3>相关问题</h3>
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:HyperLinkField DataTextField="title" DataNavigateUrlFields="id" DataNavigateUrlFormatString="ticket_view.aspx?id={0}" HeaderText="问题" />
            <asp:BoundField DataField="contactname" HeaderText="联系人" />
            <asp:BoundField DataField="handleby" HeaderText="处理人" />
            <asp:BoundField DataField="hour" HeaderText="工时" />
            <asp:BoundField DataField="createdate" HeaderText="日期" />
        </Columns>
    </asp:GridView>
</asp:Content>
