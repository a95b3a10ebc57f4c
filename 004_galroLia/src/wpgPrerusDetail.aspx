<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgPrerusDetail" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Prerušenie</title>
  <link href="Site.css" rel="stylesheet" />
  <script src="scripts/svydo.js"></script>
</head>
<body>
  <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <div id="divUdaje" runat="server">
    <asp:Label ID="lblPrerusenie" runat="server" />
    <asp:DropDownList ID="cboPrerusenia" runat="server" />
    <br />
    <asp:Label ID="lblDatum" runat="server" />
    <asp:TextBox ID="eDatum" runat="server" />
    <ajaxToolkit:CalendarExtender ID="eDatum_CalendarExtender" runat="server" TargetControlID="eDatum" Format="dd.MM.yyyy" />
    <asp:Label ID="lblCas" runat="server" />
    <asp:TextBox ID="eCas" runat="server" />
    <ajaxToolkit:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="eCas" Mask="99:99" MaskType="Time" />
    <br />
    <asp:Label ID="lblPoznamka" runat="server" />
    <asp:TextBox ID="ePoznamka" runat="server" />
  </div>
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
  </form>
</body>
</html>
