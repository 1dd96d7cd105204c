<%@ Page Language="C#" AutoEventWireup="true" Inherits="Survery.admin.step2" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>问卷题目</title>
    <link rel="stylesheet" href="../../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>第二步: 设定问卷题目</h3>
        <asp:FormView ID="FormView1" runat="server" DataSourceID="SqlDataSource1" DefaultMode="Insert">
            <InsertItemTemplate>
                题目: <asp:TextBox ID="subject" runat="server" Text='<%# Bind("subject") %>' Width="400" />
                类型: <asp:DropDownList ID="types" runat="server" SelectedValue='<%# Bind("types") %>'>
                    <asp:ListItem Value="RadioButtonList">单选框</asp:ListItem>
                    <asp:ListItem Value="CheckBoxList">复选框</asp:ListItem>
                    <asp:ListItem Value="TextBox">文本框</asp:ListItem>
                    <asp:ListItem Value="Label">标签</asp:ListItem>
                </asp:DropDownList>
                <asp:Button ID="btn_insert" runat="server" CommandName="Insert" Text="添加题目" />
            </InsertItemTemplate>
        </asp:FormView>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" DataKeyNames="autoid" CssClass="list"
            OnRowDataBound="GridView1_RowDataBound" OnSelectedIndexChanged="GridView1_SelectedIndexChanged">
            <Columns>
                <asp:TemplateField HeaderText="序号">
                    <ItemTemplate><asp:Label ID="id" runat="server" Text='<%# Eval("id") %>' /><asp:Label ID="activeid" runat="server" Text='<%# Eval("activeid") %>' Visible="false" /></ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="subject" HeaderText="题目" />
                <asp:TemplateField HeaderText="类型">
                    <ItemTemplate><asp:Label ID="lbl_types" runat="server" /><asp:Label ID="types" runat="server" Text='<%# Eval("types") %>' Visible="false" /></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField>
                    <ItemTemplate><asp:Label ID="popup" runat="server" /></ItemTemplate>
                </asp:TemplateField>
                <asp:CommandField ShowDeleteButton="True" DeleteText="删除" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select autoid, id, activeid, subject, types from survery_subjects where activeid=@activeid order by id"
            InsertCommand="insert into survery_subjects(id, activeid, subject, types) values((select isnull(max(id), 0) + 1 from survery_subjects where activeid=@activeid), @activeid, @subject, @types)"
            DeleteCommand="delete from survery_subjects where autoid=@autoid">
            <SelectParameters>
                <asp:QueryStringParameter Name="activeid" QueryStringField="activeid" Type="Int32" DefaultValue="0" />
            </SelectParameters>
            <InsertParameters>
                <asp:QueryStringParameter Name="activeid" QueryStringField="activeid" Type="Int32" DefaultValue="0" />
                <asp:Parameter Name="subject" Type="String" />
                <asp:Parameter Name="types" Type="String" />
            </InsertParameters>
            <DeleteParameters>
                <asp:Parameter Name="autoid" Type="Int32" />
            </DeleteParameters>
        </asp:SqlDataSource>
    </div>
    </form>
</body>
</html>
