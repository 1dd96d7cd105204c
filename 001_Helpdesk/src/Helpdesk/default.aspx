<%@ Page Language="C#" %>
<% Response.Redirect("helpdesk/Default.aspx"); %>
