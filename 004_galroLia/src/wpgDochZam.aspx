<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.EmployeeAttendancePage" Title="Dochádzka" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:ImageButton ID="cmdPrint" runat="server" ImageUrl="~/images/tlac.png" AlternateText="Tlač" ToolTip="Tlač" />
  <asp:ImageButton ID="cmdExcel" runat="server" ImageUrl="~/images/excel.png" AlternateText="Excel" ToolTip="Excel" />
  <asp:ImageButton ID="PeriodCloseButton" runat="server" ImageUrl="~/images/uzav.png" AlternateText="Uzávierka" ToolTip="Uzávierka" Visible="false" />
  <br />
  <asp:Literal ID="ltlVyhDoch" runat="server" />
  <br />
  <asp:Label ID="EmployeeLabel" runat="server" />
  <asp:Label ID="EmployeeValue" runat="server" />
  <asp:Label ID="lblOsCisloL" runat="server" />
  <asp:Label ID="lblOsCislo" runat="server" />
  <asp:Label ID="lblOrgL" runat="server" />
  <asp:Label ID="lblOrg" runat="server" />
  <asp:Literal ID="ltlSumar" runat="server" />
  <br />
  <asp:Label ID="lblObdobieL" runat="server" />
  <asp:Label ID="lblObdobie" runat="server" />
  <asp:Label ID="lblFondL" runat="server" />
  <asp:Label ID="lblFond" runat="server" />
  <asp:Label ID="lblnadcasMinMesiacL" runat="server" />
  <asp:Label ID="lblnadcasMinMesiac" runat="server" />
  <asp:Label ID="lblOdpracL" runat="server" />
  <asp:Label ID="lblOdprac" runat="server" />
  <asp:Label ID="lblNahradaL" runat="server" />
  <asp:Label ID="lblNahrada" runat="server" />
  <asp:Label ID="lblNeodpracSoZapocL" runat="server" />
  <asp:Label ID="lblNeodpracSoZapoc" runat="server" />
  <asp:Label ID="lblNeodpracSvL" runat="server" />
  <asp:Label ID="lblNeodpracSv" runat="server" />
  <asp:Label ID="lblRozdielL" runat="server" />
  <asp:Label ID="lblRozdiel" runat="server" />
  <asp:Label ID="lblNadcasL" runat="server" />
  <asp:Label ID="lblNadcas" runat="server" />
  <asp:Label ID="lblNadcasAktMesiacL" runat="server" />
  <asp:Label ID="lblNadcasAktMesiac" runat="server" />
  <asp:Label ID="lblStavADL" runat="server" />
  <asp:Label ID="lblStavAD" runat="server" />
  <asp:Label ID="lblRozdielRokL" runat="server" />
  <asp:Label ID="lblRozdielRok" runat="server" />
  <asp:Label ID="lblPreplNadcasRokL" runat="server" />
  <asp:Label ID="lblPreplNadcasRok" runat="server" />
  <asp:Label ID="lblTelepRokL" runat="server" />
  <asp:Label ID="lblTelepRok" runat="server" />
  <asp:Label ID="lblTelepMesL" runat="server" />
  <asp:Label ID="lblTelepMes" runat="server" />
  <asp:LinkButton ID="EvidenceLink" runat="server" Text="Evidencia celodenných prerušení" Visible="false" />
  <br />
  <asp:Literal ID="ltlDenPrehlad" runat="server" />
  <br />
  <div id="divDP" runat="server">
    <asp:GridView ID="gridDennyPrehlad" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridDennyPrehlad_RowDataBound" />
  </div>
  <br />
  <asp:Literal ID="ltlSumPrerus" runat="server" />
  <br />
  <asp:GridView ID="gridSumarPrerus" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridSumarPrerus_RowDataBound" />
  <br />
  <asp:Literal ID="ltlSumPrerusUzav" runat="server" />
  <br />
  <asp:GridView ID="gridSumarPrerusUzav" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridSumarPrerusUzav_RowDataBound" />
  <br />
  <div id="divTelepraca" runat="server" visible="false">
    <asp:Literal ID="ltlSumTelep" runat="server" />
    <br />
    <asp:GridView ID="gridTelepraca" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridTelepraca_RowDataBound" />
    <br />
    <div id="TeleworkYearPanel" runat="server">
      <asp:Label ID="lblTelepRok2L" runat="server" />
      <asp:Label ID="lblTelepRok2" runat="server" />
    </div>
    <div id="TeleworkInfoPanel" runat="server">
      <asp:Label ID="lblTelepInfoM" runat="server" />
      <asp:Label ID="lblTelepInfoR" runat="server" />
    </div>
  </div>
  <asp:Literal ID="ltlSumTyzd" runat="server" />
  <br />
  <asp:GridView ID="gridTyzdne" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridTyzdne_RowDataBound" />
  <br />
  <div id="div4M" runat="server" visible="false">
    <div id="MainPanel" runat="server">
      <asp:Label ID="lblPriemer4Ml" runat="server" />
      <asp:Label ID="lblPriemer4M" runat="server" />
      <asp:Label ID="lblMaxNacas4Ml" runat="server" />
      <asp:Label ID="lblMaxNacas4M" runat="server" />
    </div>
    <asp:Literal ID="ltlPredchMesiace" runat="server" />
    <br />
    <asp:GridView ID="gridNadcasNV" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridNadcasNV_RowDataBound" />
  </div>
  <br />
</asp:Content>
