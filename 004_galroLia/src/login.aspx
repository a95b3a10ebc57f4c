<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.login" Title="Prihlásenie" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <div id="panelLogin" runat="server">
    <div id="lblInfo" runat="server" visible="false">
      <asp:Label ID="lblInfoText" runat="server" />
    </div>
    <asp:Label ID="lblLogin" runat="server" />
    <asp:TextBox ID="txtUserName" runat="server" />
    <asp:RequiredFieldValidator ID="UserNameRequired" runat="server" ControlToValidate="txtUserName" ErrorMessage="*" />
    <br />
    <asp:Label ID="lblPassword" runat="server" />
    <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" />
    <br />
    <asp:Label ID="lblZapam" runat="server" />
    <asp:CheckBox ID="chkZapamatatLogin" runat="server" />
    <asp:Button ID="LoginButton" runat="server" Text="Prihlásiť" />
  </div>
  <br />
  <div id="Div1" runat="server">
    <asp:Label ID="lblDBServer" runat="server" />
    <asp:Label ID="lblVerzia" runat="server" />
  </div>
</asp:Content>
