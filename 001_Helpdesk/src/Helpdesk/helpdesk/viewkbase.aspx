<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Viewkbase" Title="知识库" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:FormView ID="FormView1" runat="server" Width="100%">
        <ItemTemplate>
            <h2><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></h2>
            <div class="date">关键字: <%# HttpUtility.HtmlEncode(Eval("keyword").ToString()) %> &nbsp; 作者: <%# HttpUtility.HtmlEncode(Eval("author").ToString()) %>
                &nbsp; 更新: <%# string.Format("{0:yyyy-MM-dd HH:mm}", Eval("updatedate")) %> &nbsp; 阅读: <%# Eval("click") %></div>
            <div class="intro"><%# HttpUtility.HtmlEncode(Eval("intro").ToString()) %></div>
            <div class="contents"><%# Eval("contents") %></div>
        </ItemTemplate>
    </asp:FormView>
    <p>有帮助: <asp:ImageButton ID="imgvote" runat="server" AlternateText="顶" OnClick="imgvote_Click" /> <asp:Literal ID="good" runat="server" /></p>
</asp:Content>
