<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax.ajax_ticket_reports_treading_cat_data" ContentType="application/json" %>
