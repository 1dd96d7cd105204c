<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.QrCoder" %>
