<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.UserControls.Pc_Js" ContentType="text/javascript" %>
<asp:PlaceHolder ID="pl_new" runat="server">var pc_isnew = true;
var pc_tab = <%= HttpUtility.JavaScriptStringEncode(index ?? "0", true) %>;
</asp:PlaceHolder><asp:PlaceHolder ID="pl_edit" runat="server">var pc_isnew = false;
var pc_id = <%= HttpUtility.JavaScriptStringEncode(id, true) %>;
var pc_tab = <%= HttpUtility.JavaScriptStringEncode(index ?? "0", true) %>;
</asp:PlaceHolder>
