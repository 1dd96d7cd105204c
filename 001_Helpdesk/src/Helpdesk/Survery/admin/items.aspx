<%@ Page Language="C#" AutoEventWireup="true" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>问题选项</title>
    <link rel="stylesheet" href="../../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>设定问题选项</h3>
        <asp:FormView ID="FormView1" runat="server" DataSourceID="SqlDataSource1" DefaultMode="Insert">
            <InsertItemTemplate>
                选项: <asp:TextBox ID="item" runat="server" Text='<%# Bind("item") %>' Width="400" />
                <asp:Button ID="btn_insert" runat="server" CommandName="Insert" Text="添加选项" />
            </InsertItemTemplate>
        </asp:FormView>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" DataKeyNames="autoid" CssClass="list">
            <Columns>
                <asp:BoundField DataField="itemid" HeaderText="序号" />
                <asp:BoundField DataField="item" HeaderText="选项" />
                <asp:CommandField ShowDeleteButton="True" DeleteText="删除" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select autoid, itemid, item from survery_options where activeid=@activeid and id=@id order by itemid"
            InsertCommand="insert into survery_options(itemid, id, activeid, item) values((select isnull(max(itemid), 0) + 1 from survery_options where activeid=@activeid and id=@id), @id, @activeid, @item)"
            DeleteCommand="delete from survery_options where autoid=@autoid">
            <SelectParameters>
                <asp:QueryStringParameter Name="activeid" QueryStringField="activeid" Type="Int32" DefaultValue="0" />
                <asp:QueryStringParameter Name="id" QueryStringField="id" Type="Int32" DefaultValue="0" />
            </SelectParameters>
            <InsertParameters>
                <asp:QueryStringParameter Name="activeid" QueryStringField="activeid" Type="Int32" DefaultValue="0" />
                <asp:QueryStringParameter Name="id" QueryStringField="id" Type="Int32" DefaultValue="0" />
                <asp:Parameter Name="item" Type="String" />
            </InsertParameters>
            <DeleteParameters>
                <asp:Parameter Name="autoid" Type="Int32" />
            </DeleteParameters>
        </asp:SqlDataSource>
    </div>
    </form>
</body>
</html>
