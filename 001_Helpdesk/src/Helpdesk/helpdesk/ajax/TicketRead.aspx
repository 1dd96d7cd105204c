<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax.ticket_read" %>
