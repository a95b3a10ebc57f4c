<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgTelep" Title="Prehľad telepráce" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="ltlpgname" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <asp:Label ID="lblInfoText" runat="server" />
  </div>
  <asp:Label ID="lblOrg" runat="server" />
  <asp:DropDownList ID="cboOrg" runat="server" />
  <br />
  <asp:Label ID="GroupLabel" runat="server" />
  <asp:DropDownList ID="GroupDropDown" runat="server" />
  <br />
  <asp:Label ID="lblPracCinn" runat="server" Text="Pracovná činnosť" />
  <asp:DropDownList ID="cboPracCinn" runat="server" />
  <br />
  <asp:Label ID="YearLabel" runat="server" Text="Rok" />
  <asp:DropDownList ID="YearDropDown" runat="server" />
  <asp:LinkButton ID="cmdFilter" runat="server" Text="Zobraziť výber" />
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="false" OnRowDataBound="GridView_RowDataBound" />
  <br />
</asp:Content>
