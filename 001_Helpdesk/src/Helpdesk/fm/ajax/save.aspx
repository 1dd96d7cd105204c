<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.fm.ajax.save" %>
