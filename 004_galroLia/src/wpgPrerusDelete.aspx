<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgPrerusDelete" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Odstránenie prerušenia</title>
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
  <div id="divDetail" runat="server">
    <div id="divUdaje" runat="server">
      <asp:Label ID="lblPrerusenie" runat="server" Text="Prerušenie" />
      <asp:TextBox ID="ePrerusenie" runat="server" />
      <br />
      <asp:Label ID="lblPoznamka" runat="server" />
      <asp:TextBox ID="ePoznamka" runat="server" />
    </div>
  </div>
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <asp:Button ID="cmdClose" runat="server" Text="Zavrieť" />
  <br />
  </form>
</body>
</html>
