<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.survery_mgr" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>调查审批与管理</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>调查审批与管理</h3>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" CssClass="list" OnRowCommand="GridView1_RowCommand">
            <Columns>
                <asp:TemplateField HeaderText="调查">
                    <ItemTemplate><a href="../Survery/Pages.aspx?activeid=<%# Eval("id") %>" target="_blank"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="begintime" HeaderText="开始" DataFormatString="{0:yyyy-MM-dd}" />
                <asp:BoundField DataField="endtime" HeaderText="截止" DataFormatString="{0:yyyy-MM-dd}" />
                <asp:TemplateField HeaderText="题目">
                    <ItemTemplate><a href="../Survery/admin/step2.aspx?activeid=<%# Eval("id") %>">设定题目</a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="结果">
                    <ItemTemplate><a href="Voteresult.aspx?activeid=<%# Eval("id") %>">查看</a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="审批">
                    <ItemTemplate><%# Eval("ispublic").ToString() == "1" ? "已审批" : "" %>
                        <asp:LinkButton ID="lb_approve" runat="server" CommandName="approve" CommandArgument='<%# Eval("id") %>' Text="审批" Visible='<%# Eval("ispublic").ToString() != "1" %>' /></ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
            SelectCommand="select id, title, begintime, endtime, ispublic from survery_defineactive order by id desc" />
    </div>
    </form>
</body>
</html>
