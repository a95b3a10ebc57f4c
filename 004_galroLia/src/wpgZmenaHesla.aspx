<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgZmenaHesla" Title="Zmena hesla" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblHesloPov" runat="server" />
  <asp:TextBox ID="eHesloPov" runat="server" TextMode="Password" />
  <br />
  <asp:Label ID="lblHeslo1" runat="server" />
  <asp:TextBox ID="eHeslo1" runat="server" TextMode="Password" />
  <br />
  <asp:Label ID="lblHeslo2" runat="server" />
  <asp:TextBox ID="eHeslo2" runat="server" TextMode="Password" />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
</asp:Content>
