<%@ Control Language="C#" AutoEventWireup="false" Inherits="galroLia.ucCas" %>
<asp:TextBox ID="eCas" runat="server" />
<ajaxToolkit:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="eCas" Mask="99:99" MaskType="Time" />
<asp:HiddenField ID="hfID" runat="server" />
<asp:HiddenField ID="hfPomCas" runat="server" />
<br />
