<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.pc_detail" Title="资产详情" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>资产详情</h2>
    <asp:Panel ID="pnl" runat="server">
        <p>名称 <asp:Label ID="name" runat="server" /> 编号 <asp:Label ID="code" runat="server" /> 序列号 <asp:Label ID="serial" runat="server" /></p>
        <p>使用人 <asp:Label ID="enduser" runat="server" /> <asp:Label ID="displayname" runat="server" /> <asp:Label ID="dept" runat="server" /></p>
        <p>用途 <asp:Label ID="usetype" runat="server" /> 状态 <asp:Label ID="usestatus" runat="server" /> 存放 <asp:Label ID="storeplace" runat="server" /></p>
        <p>CPU <asp:Label ID="cpu" runat="server" /> 内存 <asp:Label ID="mem1" runat="server" /> <asp:Label ID="mem2" runat="server" />
            硬盘 <asp:Label ID="harddisk1" runat="server" /> <asp:Label ID="harddisk2" runat="server" /> 厂商 <asp:Label ID="maker" runat="server" /></p>
    </asp:Panel>
</asp:Content>
