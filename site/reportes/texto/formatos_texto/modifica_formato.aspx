<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.modifica_formato" %>
<html>
<head><title>Formato Archivo Texto</title>
<script type="text/javascript">
// Columnas posts only its selected options: all of them make the format.
function subm() {
  var t = document.getElementById('Columnas');
  for (var i = 0; i < t.options.length; i++) t.options[i].selected = true;
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server" onsubmit="subm()">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Formato Archivo Texto</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumFormato" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Nombre: <asp:TextBox id="CNombre" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VNombre" runat="server" ControlToValidate="CNombre" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RENombre" runat="server" ControlToValidate="CNombre" ValidationExpression="[^']*" ErrorMessage="*" /></p>
<p>Columnas:<br /><select id="Columnas" runat="server" multiple="true" size="10" /></p>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
</form>
</body>
</html>
