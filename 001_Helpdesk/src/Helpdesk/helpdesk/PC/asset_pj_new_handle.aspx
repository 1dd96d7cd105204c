<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.PC.asset_pj_new_handle" %>
