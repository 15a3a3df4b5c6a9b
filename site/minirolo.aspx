<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.WebForm1" %>
<html>
<head><title>Version</title></head>
<body>
<form id="forma" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<asp:TextBox ID="TextBox1" runat="server" /> <asp:Label ID="Label2" runat="server" />
</form>
</body>
</html>
