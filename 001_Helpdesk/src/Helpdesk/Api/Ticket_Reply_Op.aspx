<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.Api.Ticket_Reply_Op" %>
