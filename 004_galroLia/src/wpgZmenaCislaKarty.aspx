<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgZmenaCislaKarty" Title="Zmena čísla karty" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblCisloKarty" runat="server" />
  <asp:TextBox ID="eCisloKarty" runat="server" />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
</asp:Content>
