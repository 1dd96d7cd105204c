<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.PC.asset_software_new_handle" %>
