<%@ Page Language="C#" AutoEventWireup="true" Inherits="oa.Doc2.treejson" %>
