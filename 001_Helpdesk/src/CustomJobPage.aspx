<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="CustomJobPage" Theme="Basic" ViewStateEncryptionMode="Never" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <asp:DetailsView ID="DetailsView1" runat="server" AutoGenerateRows="False">
    <Fields>
      <asp:BoundField DataField="JOB_NUMBER" HeaderText="<%$ Resources:Resource, Number %>" />
      <asp:BoundField DataField="JOB_NAME" HeaderText="<%$ Resources:Resource, Name %>" />
      <asp:BoundField DataField="JOB_SUBJECT" HeaderText="<%$ Resources:Resource, Subject %>" />
      <asp:BoundField DataField="ITEMSTATUS_NAME" HeaderText="<%$ Resources:Resource, Status %>" />
      <asp:BoundField DataField="JOB_DATE" HeaderText="<%$ Resources:Resource, Date %>" />
      <asp:BoundField DataField="JOB_DATEDUE" HeaderText="<%$ Resources:Resource, DateDue %>" />
      <asp:BoundField DataField="JOB_DATEFINISHED" HeaderText="<%$ Resources:Resource, DateFinished %>" />
    </Fields>
  </asp:DetailsView>
</asp:Content>
