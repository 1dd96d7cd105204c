<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Api.ap" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Api</title></head>
<body><form id="form1" runat="server"></form></body>
</html>
