<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.index" %>
<html>
<head><title>Centro</title>
<script type="text/javascript">
function abrir(url, nombre) { window.open(url, nombre); }
</script>
</head>
<body>
<form id="forma" runat="server">
<asp:Label ID="LNumEs" runat="server" /> <asp:Label ID="LRazonSocial" runat="server" /> <asp:Label ID="LSiglas" runat="server" /><br />
<asp:Label ID="LDireccion" runat="server" /> <asp:Label ID="LCiudad" runat="server" /> <asp:Label ID="LRFC" runat="server" /><br />
<asp:Label ID="LTelefono" runat="server" /> <asp:Label ID="LFax" runat="server" /><br />
<asp:ImageButton ID="Imagebutton2" runat="server" ImageUrl="design/radeccentro.gif" />
<asp:DataGrid ID="dgFavoritos" runat="server" />
<asp:Label ID="LMensaje" runat="server" />
</form>
</body>
</html>
