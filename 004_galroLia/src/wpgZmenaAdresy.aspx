<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgZmenaAdresy" Title="Evidencia adresy" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblAdresa" runat="server" />
  <asp:TextBox ID="eAdresa" runat="server" TextMode="MultiLine" />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
</asp:Content>
