<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.Print01" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Tlač</title>
  <link href="Site.css" rel="stylesheet" />
  <script src="scripts/svydo.js"></script>
</head>
<body>
  <form id="form1" runat="server">
  <asp:Panel ID="Panel1" runat="server"></asp:Panel>
  </form>
</body>
</html>
