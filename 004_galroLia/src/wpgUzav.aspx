<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgUzav" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Uzávierka</title>
  <link href="Site.css" rel="stylesheet" />
</head>
<body>
  <form runat="server">
    <h3>Uzávierka</h3>
    <asp:Label ID="lblObdobie" runat="server" /><br />
    <asp:Label ID="lblFilter" runat="server" />
  </form>
</body>
</html>
