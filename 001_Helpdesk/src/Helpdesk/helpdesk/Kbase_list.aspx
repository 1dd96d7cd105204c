<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Kbase_list" Title="知识库" %>
<%@ Register TagPrefix="cc1" Namespace="SiteUtils" Assembly="CnWeb" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div class="search">
        <asp:TextBox ID="txtkeyword" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtkeyword" ErrorMessage="请输入关键字" Display="Dynamic" />
        <asp:Button ID="Button1" runat="server" Text="搜索" OnClick="Button1_Click" />
    </div>
    <asp:Repeater ID="rpt_kbasecat" runat="server" />
    <asp:DataList ID="ds_searchresult" runat="server" CellPadding="0" CellSpacing="0" Width="100%">
        <ItemTemplate>
            <div class="kb">
                <a href="viewkbase.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a>
                <span class="date"><%# string.Format("{0:yyyy-MM-dd}", Eval("createdate")) %></span> (<%# Eval("click") %>)
                <div class="intro"><%# HttpUtility.HtmlEncode(Eval("intro").ToString()) %></div>
            </div>
        </ItemTemplate>
    </asp:DataList>
    <cc1:CollectionPager ID="CollectionPager1" runat="server" PageSize="20" />
</asp:Content>
