<%@ Page Language="C#" AutoEventWireup="true" Inherits="Book.dingtalk.autologin" %>
