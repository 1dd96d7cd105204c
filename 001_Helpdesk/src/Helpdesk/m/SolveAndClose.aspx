<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.SolveAndClose" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>解决并关闭</title></head>
<body><p>已解决并关闭。 <a href="Ticket_View.aspx?id=<%= HttpUtility.UrlEncode(Request.QueryString["id"]) %>">返回</a></p></body>
</html>
