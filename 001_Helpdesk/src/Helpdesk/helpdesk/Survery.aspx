<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Survery" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>调查</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" CssClass="list">
            <Columns>
                <asp:TemplateField HeaderText="调查">
                    <ItemTemplate><a href="../Survery/Pages.aspx?activeid=<%# Eval("id") %>" target="_blank"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="begintime" HeaderText="开始" DataFormatString="{0:yyyy-MM-dd}" />
                <asp:BoundField DataField="endtime" HeaderText="截止" DataFormatString="{0:yyyy-MM-dd}" />
                <asp:TemplateField HeaderText="答卷">
                    <ItemTemplate><a href="Voteresult.aspx?activeid=<%# Eval("id") %>"><%# Eval("answers") %></a></ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select id, title, begintime, endtime, (select count(*) from survery_lists where survery_lists.activeid = survery_defineactive.id) as answers from survery_defineactive order by id desc" />
    </div>
    </form>
</body>
</html>
