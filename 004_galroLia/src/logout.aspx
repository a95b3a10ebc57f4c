<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.logout" %>
