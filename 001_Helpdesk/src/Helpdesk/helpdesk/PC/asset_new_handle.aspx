<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.PC.asset_new_handle" %>
