<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.Reply" Title="回复" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>回复</h2>
    <asp:Repeater ID="rpt_reply" runat="server">
        <ItemTemplate>
            <div class="reply"><b><%# HttpUtility.HtmlEncode(Eval("replyuser").ToString()) %></b> <span class="date"><%# Eval("replydate") %></span>
                <div><%# HttpUtility.HtmlEncode(Eval("contents").ToString()) %></div></div>
        </ItemTemplate>
    </asp:Repeater>
</asp:Content>
