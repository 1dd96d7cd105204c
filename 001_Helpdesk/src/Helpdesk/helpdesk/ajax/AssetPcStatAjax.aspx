<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax.ajax_pc_reports_data" %>
