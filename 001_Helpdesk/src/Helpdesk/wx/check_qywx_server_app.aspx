<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.wx.check_qywx_server_app" %>
