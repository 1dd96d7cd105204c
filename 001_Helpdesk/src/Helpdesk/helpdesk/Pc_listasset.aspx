<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Pc_listasset" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta charset="utf-8" /><title>资材</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>资材</h2>
    <p>类型 <asp:DropDownList ID="ddl_types" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        使用人 <asp:TextBox ID="txt_user" runat="server" /> 关键字 <asp:TextBox ID="txt_search" runat="server" />
        <asp:Button ID="Button1" runat="server" Text="查询" OnClick="Button1_Click" /></p>
    <asp:GridView ID="gv_list" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" CssClass="list" OnRowDataBound="gv_list_RowDataBound">
        <Columns>
            <asp:TemplateField><ItemTemplate><input id="CheckBox1" type="checkbox" runat="server" value='<%# Eval("id") %>' /></ItemTemplate></asp:TemplateField>
            <asp:HyperLinkField DataTextField="assetname" DataNavigateUrlFields="id" DataNavigateUrlFormatString="pc_addeditasset.aspx?id={0}" HeaderText="名称" />
            <asp:BoundField DataField="types" HeaderText="类型" />
            <asp:BoundField DataField="manufacture" HeaderText="厂商" />
            <asp:BoundField DataField="serialno" HeaderText="序列号" />
            <asp:BoundField DataField="usestatus" HeaderText="状态" />
            <asp:BoundField DataField="storein" HeaderText="存放" />
            <asp:BoundField DataField="buydate" HeaderText="购买日期" DataFormatString="{0:yyyy-MM-dd}" />
        </Columns>
        <EmptyDataTemplate>没有资材</EmptyDataTemplate>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        CancelSelectOnNullParameter="false"
        SelectCommand="select * from helpdesk_pc_asset where (@types='' or types=@types) and (@user='' or opuser like '%'+@user+'%') and (@key='' or assetname+' '+isnull(serialno,'')+' '+isnull(notes,'') like '%'+@key+'%') order by id desc">
        <SelectParameters>
            <asp:ControlParameter Name="types" ControlID="ddl_types" PropertyName="SelectedValue" Type="String" ConvertEmptyStringToNull="false" />
            <asp:ControlParameter Name="user" ControlID="txt_user" PropertyName="Text" Type="String" ConvertEmptyStringToNull="false" />
            <asp:ControlParameter Name="key" ControlID="txt_search" PropertyName="Text" Type="String" ConvertEmptyStringToNull="false" />
        </SelectParameters>
    </asp:SqlDataSource>
    <p>把选中项的状态设为 <asp:DropDownList ID="ddl_usestatus" runat="server" /> <asp:Button ID="btn_status" runat="server" Text="设置" OnClick="btn_status_Click" />
        <asp:Button ID="btndelete" runat="server" Text="删除选中" OnClick="btndelete_Click" OnClientClick="return confirm('确定删除?');" /></p>
    <p><a href="pc_addeditasset.aspx">新增资材</a></p>
    </form>
</body>
</html>
