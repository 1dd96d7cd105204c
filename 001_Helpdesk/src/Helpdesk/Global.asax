<%@ Application Inherits="Helpdesk.Global" Language="C#" %>
