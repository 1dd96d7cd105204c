<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Purchase_audit" Title="审核采购申请" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>审核采购申请 #<%= sid %></h2>
    <p><asp:Label ID="lbl_info" runat="server" /> <asp:Label ID="lbl_status" runat="server" /></p>
    <asp:GridView ID="gv_details" runat="server" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:BoundField DataField="catname" HeaderText="类别" />
            <asp:BoundField DataField="productname" HeaderText="物品" />
            <asp:BoundField DataField="number" HeaderText="数量" />
            <asp:BoundField DataField="intro" HeaderText="说明" />
        </Columns>
    </asp:GridView>
    <p><asp:Button ID="btn_pass" runat="server" Text="通过" OnClick="btn_pass_Click" />
        <asp:Button ID="btn_deny" runat="server" Text="拒绝" OnClick="btn_deny_Click" /></p>
</asp:Content>
