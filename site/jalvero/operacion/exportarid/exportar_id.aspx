<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.exportar_id" %>
<html>
<head><title>Exportar Identificadores</title>
<script type="text/javascript">
// Moves the selected options from one list to the other.
function mover(de, a) {
  var d = document.getElementById(de), t = document.getElementById(a);
  for (var i = d.options.length - 1; i >= 0; i--) if (d.options[i].selected) t.appendChild(d.options[i]);
}
// EmpresasAut posts only its selected options: all of them are the companies to export.
function subm() {
  var t = document.getElementById('EmpresasAut');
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
<h3><asp:Label id="Titulo" runat="server">Exportar Identificadores</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<table><tr>
<td>Empresas<br /><select id="EmpresasDisp" runat="server" multiple="true" size="10"></select></td>
<td><input type="button" value="&gt;" onclick="mover('EmpresasDisp','EmpresasAut')" /><br /><input type="button" value="&lt;" onclick="mover('EmpresasAut','EmpresasDisp')" /></td>
<td>A exportar<br /><select id="EmpresasAut" runat="server" multiple="true" size="10"></select></td>
</tr></table>
<asp:Button id="BtnAceptar" runat="server" Text="Exportar" />
</form>
</body>
</html>
