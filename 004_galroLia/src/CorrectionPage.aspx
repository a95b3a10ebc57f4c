<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.CorrectionPage" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Korekcie</title>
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
    <asp:PlaceHolder ID="PlaceHolder1" runat="server" />
  </div>
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
  </form>
</body>
</html>
