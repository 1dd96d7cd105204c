<%@ Page Language="C#" AutoEventWireup="true" Inherits="DownloadFile" EnableViewState="false" %>
