<%@ Page Language="C#" MasterPageFile="Admin.Master" AutoEventWireup="true" Inherits="Helpdesk.Admin.categories2" Title="问题分类" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>问题分类</h3>
    <asp:HiddenField ID="hf_uids" runat="server" />
    <asp:HiddenField ID="hf_usernames" runat="server" />
    <p>
        上级分类: <asp:DropDownList ID="ddl_parentcategory" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="0">(顶级分类)</asp:ListItem></asp:DropDownList>
        名称: <asp:TextBox ID="txt_catname" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txt_catname" ErrorMessage="请填写分类名" Display="Dynamic" ValidationGroup="add" />
        排序: <asp:TextBox ID="txt_orderid" runat="server" Width="40" />
        负责人 (用户名, 以 ; 分隔): <asp:TextBox ID="txt_usernames" runat="server" />
        <asp:Button ID="btnAdd" runat="server" Text="添加" OnClick="Button1_Click" ValidationGroup="add" />
    </p>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" DataKeyNames="id" CssClass="list" OnRowUpdating="GridView1_RowUpdating">
        <Columns>
            <asp:BoundField DataField="id" HeaderText="ID" ReadOnly="true" />
            <asp:BoundField DataField="catname" HeaderText="名称" />
            <asp:BoundField DataField="parentname" HeaderText="上级分类" ReadOnly="true" />
            <asp:BoundField DataField="orderid" HeaderText="排序" />
            <asp:BoundField DataField="usernames" HeaderText="负责人" />
            <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" EditText="编辑" UpdateText="更新" CancelText="取消" DeleteText="删除" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" OnUpdating="SqlDataSource1_Updating"
        SelectCommand="select c.id, c.catname, p.catname as parentname, c.orderid, c.usernames from helphesk_categories c left join helphesk_categories p on c.parentid = p.id order by c.parentid, c.orderid, c.id"
        UpdateCommand="update helphesk_categories set catname = @catname, orderid = @orderid, uids = @uids, usernames = @usernames where id = @id"
        DeleteCommand="delete from helphesk_categories where id = @id">
        <UpdateParameters>
            <asp:Parameter Name="catname" Type="String" />
            <asp:Parameter Name="orderid" Type="Int32" DefaultValue="0" />
            <asp:Parameter Name="uids" Type="String" />
            <asp:Parameter Name="usernames" Type="String" />
            <asp:Parameter Name="id" Type="Int32" />
        </UpdateParameters>
        <DeleteParameters>
            <asp:Parameter Name="id" Type="Int32" />
        </DeleteParameters>
    </asp:SqlDataSource>
</asp:Content>
