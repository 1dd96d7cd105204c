<%@ Page Language="C#" AutoEventWireup="true" Inherits="Worklog.Worklog.ajax_delete" %>
<form id="form1" runat="server"></form>
