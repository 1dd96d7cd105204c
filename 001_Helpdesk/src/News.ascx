<%@ Control Language="C#" ClassName="News" %>
<%-- News of the start page: the changes that the active rules publish as news (GLOBAL.GetNews, from
     TLoggingData), newest first, each with a link to the changed item. --%>
<script runat="server">
    protected void GridNews_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            System.Data.DataRowView row = (System.Data.DataRowView)e.Row.DataItem;
            PlaceHolder link = (PlaceHolder)e.Row.FindControl("Link");
            link.Controls.Add(ParseControl(GLOBAL.GetLinkFromLogging(GLOBAL.GetObjectInt(row["LOGGINGDATA_ENTITY_ID"]), GLOBAL.GetObjectString(row["LOGGINGTABLE_NAME"]))));
        }
    }
</script>
<asp:ObjectDataSource ID="ObjectDataSourceNews" runat="server" TypeName="GLOBAL" SelectMethod="GetNews"></asp:ObjectDataSource>
<asp:GridView ID="GridNews" runat="server" DataSourceID="ObjectDataSourceNews" AutoGenerateColumns="False"
    AllowPaging="True" PageSize="10" ShowHeader="False" OnRowDataBound="GridNews_RowDataBound">
  <Columns>
    <asp:TemplateField>
      <ItemTemplate><%# GLOBAL.GetObjectDate(Eval("LOGGINGDATA_DATE")) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField>
      <ItemTemplate><%# GLOBAL.GetLabelFromLoggingTable(GLOBAL.GetObjectString(Eval("LOGGINGTABLE_NAME"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:BoundField DataField="LOGGINGACTION_NAME" />
    <asp:TemplateField>
      <ItemTemplate><asp:PlaceHolder ID="Link" runat="server" /></ItemTemplate>
    </asp:TemplateField>
  </Columns>
</asp:GridView>
