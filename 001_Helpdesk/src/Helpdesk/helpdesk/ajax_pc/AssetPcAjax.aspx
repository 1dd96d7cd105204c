<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax_pc.del_pc_scan" %>
