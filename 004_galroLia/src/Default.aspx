<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Title="Dochádzkový systém SVYDO" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
</asp:Content>
