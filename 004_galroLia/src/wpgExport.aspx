<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/SiteBlank.Master" Inherits="galroLia.wpgExport" Title="Export" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <div id="divwait" runat="server">Čakajte, prosím…</div>
</asp:Content>
