<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax_asset.pd_action" %>
