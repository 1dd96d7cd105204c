<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_auditinglist" Title="待审核的采购" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>待审核的采购申请</h2>
    <asp:GridView ID="gv_waitlist" runat="server" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:BoundField DataField="id" HeaderText="编号" />
            <asp:BoundField DataField="appusername" HeaderText="申请人" />
            <asp:BoundField DataField="appdept" HeaderText="部门" />
            <asp:BoundField DataField="reason" HeaderText="原因" />
            <asp:BoundField DataField="createdate" HeaderText="日期" />
            <asp:HyperLinkField DataNavigateUrlFields="id" DataNavigateUrlFormatString="Purchase_audit.aspx?sid={0}" Text="审核" />
        </Columns>
        <EmptyDataTemplate>没有待审核的申请</EmptyDataTemplate>
    </asp:GridView>
</asp:Content>
