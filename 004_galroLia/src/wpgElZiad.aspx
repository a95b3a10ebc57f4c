<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgElZiad" Title="Elektronické žiadosti" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <div id="divUdaje" runat="server">
    <asp:Label ID="lblZam" runat="server" />
    <asp:Label ID="lblZam0" runat="server" />
    <asp:Label ID="lblDruhOpravy" runat="server" />
    <asp:DropDownList ID="cboDruhOpravy" runat="server" AutoPostBack="true" />
    <br />
    <asp:Label ID="lblPovZaznam" runat="server" />
    <asp:TextBox ID="ePovZaznam" runat="server" />
    <br />
    <asp:Label ID="lblPrerusenie" runat="server" />
    <asp:DropDownList ID="cboPrerusenia" runat="server" />
    <asp:DropDownList ID="cboPreruseniaCD" runat="server" />
    <br />
    <asp:Label ID="lblDatum" runat="server" />
    <asp:TextBox ID="eDatum" runat="server" />
    <ajaxToolkit:CalendarExtender ID="eDatum_CalendarExtender" runat="server" TargetControlID="eDatum" Format="dd.MM.yyyy" />
    <asp:Label ID="lblDatumDo" runat="server" Text="do" />
    <asp:TextBox ID="eDatumDo" runat="server" />
    <ajaxToolkit:CalendarExtender ID="eDatumDo_Calendarextender" runat="server" TargetControlID="eDatumDo" Format="dd.MM.yyyy" />
    <asp:CheckBox ID="chkSoNe" runat="server" />
    <asp:Label ID="lblSoNe" runat="server" Text="Aj soboty a nedele" />
    <asp:CheckBox ID="chkSvia" runat="server" />
    <asp:Label ID="lblSvia" runat="server" Text="Aj sviatky" />
    <asp:Label ID="Label1" runat="server" />
    <asp:CheckBox ID="chkFondNula" runat="server" />
    <asp:Label ID="lblFondNula" runat="server" Text="Aj dni s nulovým fondom" />
    <asp:Label ID="lblCas" runat="server" />
    <asp:TextBox ID="eCas" runat="server" />
    <ajaxToolkit:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="eCas" Mask="99:99" MaskType="Time" />
    <br />
    <asp:Label ID="lblPoznamka" runat="server" />
    <asp:TextBox ID="eZiadost" runat="server" TextMode="MultiLine" />
    <br />
    <asp:Label ID="lblPoz1" runat="server" />
    <asp:TextBox ID="eZiadostT1" runat="server" />
    <br />
    <asp:Label ID="lblPoz2" runat="server" />
    <asp:TextBox ID="eZiadostT2" runat="server" />
    <br />
    <asp:Label ID="lblPoz3" runat="server" />
    <asp:TextBox ID="eZiadostT3" runat="server" />
    <br />
    <asp:Label ID="lblPoz4" runat="server" />
    <asp:TextBox ID="eZiadostT4" runat="server" />
    <br />
    <asp:Label ID="lblPoz5" runat="server" />
    <asp:TextBox ID="eZiadostT5" runat="server" />
    <asp:Button ID="cmdOK" runat="server" Text="OK" />
  </div>
  <asp:Button ID="cmdNova" runat="server" Text="Nová" OnClientClick="__doPostBack('','new');return false;" />
  <br />
  <asp:Literal ID="ltlPrehlad" runat="server" />
  <br />
  <asp:Label ID="lblObdobieOd" runat="server" />
  <asp:TextBox ID="eDatumFilterOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumFilterOd_CalendarExtender" runat="server" TargetControlID="eDatumFilterOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblDo" runat="server" />
  <asp:TextBox ID="eDatumFilterDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumFilterDo_CalendarExtender" runat="server" TargetControlID="eDatumFilterDo" Format="dd.MM.yyyy" />
  <asp:CheckBox ID="chkNevybavene" runat="server" />
  <asp:Label ID="lblNevybavene" runat="server" />
  <asp:CheckBox ID="chkSchvalene" runat="server" />
  <asp:Image ID="Image2" runat="server" ImageUrl="~/images/ezaccept.png" />
  <asp:Label ID="lblSchvalene" runat="server" />
  <asp:CheckBox ID="chkZamietnute" runat="server" />
  <asp:Image ID="Image1" runat="server" ImageUrl="~/images/ezcancelled.png" />
  <asp:Label ID="lblZamietnute" runat="server" />
  <asp:LinkButton ID="cmdFilter" runat="server" Text="Zobraziť výber" />
  <asp:GridView ID="gridPrehlad" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridPrehlad_RowDataBound" />
  <br />
</asp:Content>
