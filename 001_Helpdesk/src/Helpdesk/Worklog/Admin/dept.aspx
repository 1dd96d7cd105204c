<%@ Page Language="C#" AutoEventWireup="true" Inherits="Worklog.Admin.dept" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>部门</title>
    <link rel="stylesheet" href="../../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>部门</h3>
        <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource1" DefaultMode="Insert" AutoGenerateRows="False" DataKeyNames="id">
            <Fields>
                <asp:BoundField DataField="catname" HeaderText="部门名称" />
                <asp:BoundField DataField="orderid" HeaderText="排序" />
                <asp:CommandField ShowInsertButton="True" InsertText="添加" />
            </Fields>
        </asp:DetailsView>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" DataKeyNames="id" CssClass="list">
            <Columns>
                <asp:BoundField DataField="id" HeaderText="ID" ReadOnly="True" />
                <asp:BoundField DataField="catname" HeaderText="部门名称" />
                <asp:BoundField DataField="orderid" HeaderText="排序" />
                <asp:CommandField ShowEditButton="True" ShowDeleteButton="True" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select id, catname, orderid from users_dept order by orderid, id"
            InsertCommand="insert into users_dept(catname, orderid) values(@catname, @orderid)"
            UpdateCommand="update users_dept set catname=@catname, orderid=@orderid where id=@id"
            DeleteCommand="delete from users_dept where id=@id">
            <InsertParameters>
                <asp:Parameter Name="catname" Type="String" />
                <asp:Parameter Name="orderid" Type="Int32" DefaultValue="0" />
            </InsertParameters>
            <UpdateParameters>
                <asp:Parameter Name="catname" Type="String" />
                <asp:Parameter Name="orderid" Type="Int32" DefaultValue="0" />
                <asp:Parameter Name="id" Type="Int32" />
            </UpdateParameters>
            <DeleteParameters>
                <asp:Parameter Name="id" Type="Int32" />
            </DeleteParameters>
        </asp:SqlDataSource>
    </div>
    </form>
</body>
</html>
