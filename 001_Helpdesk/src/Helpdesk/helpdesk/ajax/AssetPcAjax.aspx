<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax.del_pc" %>
