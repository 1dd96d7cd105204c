<%@ WebService Language="C#" Class="WebScanService" %>
