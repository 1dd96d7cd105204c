<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.dd.GetCode_dd" %>
