<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_Log" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>资产日志</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
    <asp:HiddenField ID="hf_name" runat="server" /><asp:HiddenField ID="hf_code" runat="server" /><asp:HiddenField ID="hf_opuser" runat="server" />
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p><asp:TextBox ID="txt_contents" runat="server" TextMode="MultiLine" Rows="3" Columns="60" />
                <asp:Button ID="btn_add" runat="server" Text="增加日志" OnClick="btn_add_Click" /></p>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdatePanel ID="UpdatePanel2" runat="server" UpdateMode="Conditional">
        <ContentTemplate>
            <asp:GridView ID="gv_list" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" CssClass="list">
                <Columns>
                    <asp:BoundField DataField="opdate" HeaderText="时间" />
                    <asp:BoundField DataField="optype" HeaderText="类型" />
                    <asp:BoundField DataField="contents" HeaderText="内容" />
                    <asp:BoundField DataField="opuser" HeaderText="操作人" />
                </Columns>
                <EmptyDataTemplate>没有日志</EmptyDataTemplate>
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
                ProviderName="System.Data.SqlClient" SelectCommand="select opdate, optype, contents, opuser from helpdesk_asset_logs where pcid=@id order by id desc">
                <SelectParameters><asp:QueryStringParameter Name="id" QueryStringField="id" Type="Int32" DefaultValue="0" /></SelectParameters>
            </asp:SqlDataSource>
        </ContentTemplate>
    </asp:UpdatePanel>
    </form>
</body>
</html>
