<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.survery_my" Title="调查" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>问卷调查</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" CssClass="list">
        <Columns>
            <asp:TemplateField HeaderText="调查">
                <ItemTemplate><a href="../Survery/Pages.aspx?activeid=<%# Eval("id") %>" target="_blank"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></ItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="endtime" HeaderText="截止" DataFormatString="{0:yyyy-MM-dd}" />
            <asp:TemplateField HeaderText="结果">
                <ItemTemplate><a href="Voteresult.aspx?activeid=<%# Eval("id") %>">查看</a></ItemTemplate>
            </asp:TemplateField>
        </Columns>
        <EmptyDataTemplate>没有进行中的调查</EmptyDataTemplate>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>"
        SelectCommand="select id, title, endtime from survery_defineactive where ispublic=1 order by id desc" />
</asp:Content>
