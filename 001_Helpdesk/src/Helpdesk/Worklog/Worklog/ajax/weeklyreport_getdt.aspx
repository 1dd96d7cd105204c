<%@ Page Language="C#" AutoEventWireup="true" Inherits="Worklog.Worklog.ajax.weeklyreport_getdt" %>
