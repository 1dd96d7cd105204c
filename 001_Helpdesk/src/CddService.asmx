<%@ WebService Language="C#" Class="CddService" %>
