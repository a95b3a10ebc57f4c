<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgEmulator" Title="Emulátor" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblPrerus" runat="server" />
  <asp:DropDownList ID="cboPrerusenia" runat="server" />
  <br />
  <asp:Label ID="lblZadatDC" runat="server" />
  <asp:CheckBox ID="chkDatum" runat="server" AutoPostBack="true" />
  <asp:Label ID="lblDatum" runat="server" />
  <asp:TextBox ID="eDatum" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatum_CalendarExtender" runat="server" TargetControlID="eDatum" Format="dd.MM.yyyy" />
  <asp:Label ID="lblCas" runat="server" />
  <asp:TextBox ID="ecas" runat="server" />
  <ajaxToolkit:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="ecas" Mask="99:99" MaskType="Time" />
  <br />
  <asp:Label ID="lblPoznamka" runat="server" />
  <asp:TextBox ID="ePoznamka" runat="server" />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
</asp:Content>
