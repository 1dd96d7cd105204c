<%@ Page Language="C#" AutoEventWireup="true" Inherits="Kbase.admin.Ajax.save_file" %>
