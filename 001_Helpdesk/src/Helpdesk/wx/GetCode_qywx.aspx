<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.wx.GetCode_qywx" %>
