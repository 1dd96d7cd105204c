<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_setting" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>采购设置</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>采购大类</h2>
    <p><asp:TextBox ID="txt_catname" runat="server" /> <asp:Button ID="Button1" runat="server" Text="增加大类" OnClick="Add_Click" />
        <asp:Button ID="Button3" runat="server" Text="保存顺序" OnClick="bigorder_Click" /></p>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="id" AutoGenerateColumns="false" CssClass="list"
        OnRowDeleted="GridView1_RowDeleted" OnRowUpdated="GridView1_RowUpdated">
        <Columns>
            <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
            <asp:BoundField DataField="id" HeaderText="ID" ReadOnly="true" />
            <asp:BoundField DataField="paramname" HeaderText="名称" />
            <asp:TemplateField HeaderText="顺序"><ItemTemplate><asp:TextBox ID="projOrderId" runat="server" Text='<%# Eval("orderid") %>' Width="40" /></ItemTemplate></asp:TemplateField>
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        OnDeleting="SqlDataSource1_Deleting" OnUpdating="SqlDataSource1_Updating"
        SelectCommand="select id, paramname, orderid from helpdesk_pc_param where types='purchase_bigclass' order by orderid"
        UpdateCommand="update helpdesk_pc_param set paramname=@paramname where id=@id"
        DeleteCommand="delete from helpdesk_pc_param where id=@id">
        <UpdateParameters><asp:Parameter Name="paramname" Type="String" /><asp:Parameter Name="id" Type="Int32" /></UpdateParameters>
        <DeleteParameters><asp:Parameter Name="id" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
    <h2>采购小类</h2>
    <p><asp:DropDownList ID="DropDownList1" runat="server" DataTextField="paramname" DataValueField="paramname" />
        <asp:TextBox ID="txt_lotname" runat="server" /> <asp:Button ID="AddSmallClass" runat="server" Text="增加小类" OnClick="AddSmallClass_Click" />
        <asp:Button ID="Button4" runat="server" Text="保存顺序" OnClick="lotorder_Click" /></p>
    <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="id" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:CommandField ShowDeleteButton="true" />
            <asp:BoundField DataField="id" HeaderText="ID" ReadOnly="true" />
            <asp:BoundField DataField="parentname" HeaderText="大类" />
            <asp:BoundField DataField="paramname" HeaderText="名称" />
            <asp:TemplateField HeaderText="顺序"><ItemTemplate><asp:TextBox ID="lotOrderId" runat="server" Text='<%# Eval("orderid") %>' Width="40" /></ItemTemplate></asp:TemplateField>
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        SelectCommand="select id, parentname, paramname, orderid from helpdesk_pc_param where types='purchase_smallclass' order by parentname, orderid"
        DeleteCommand="delete from helpdesk_pc_param where id=@id">
        <DeleteParameters><asp:Parameter Name="id" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
    </form>
</body>
</html>
