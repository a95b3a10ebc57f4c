<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgPrerusPrehlad" Title="Prehľad prerušení" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblObdobieOd" runat="server" />
  <asp:TextBox ID="eDatumOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumOd_CalendarExtender" runat="server" TargetControlID="eDatumOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblDo" runat="server" />
  <asp:TextBox ID="eDatumDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumDo_CalendarExtender" runat="server" TargetControlID="eDatumDo" Format="dd.MM.yyyy" />
  <asp:Label ID="lblOrg" runat="server" Text="Organizačný útvar" />
  <asp:DropDownList ID="cboOrg" runat="server" />
  <br />
  <asp:Label ID="lblZam" runat="server" Text="Zamestnanec" />
  <asp:DropDownList ID="cboZam" runat="server" />
  <asp:LinkButton ID="cmdFilter" runat="server" Text="Zobraziť výber" />
  <asp:GridView ID="gridPrehlad" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridPrehlad_RowDataBound" />
  <br />
</asp:Content>
