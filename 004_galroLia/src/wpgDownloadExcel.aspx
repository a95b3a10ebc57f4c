<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/SiteBlank.Master" Inherits="galroLia.wpgDownloadExcel" Title="Excel" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
</asp:Content>
