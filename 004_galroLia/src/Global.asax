<%@ Application Inherits="galroLia.Global_asax" Language="C#" %>
