<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax_pc.update_pc_from_scan" %>
