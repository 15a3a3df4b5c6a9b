<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.estacion_trabajo" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Estacion de Trabajo</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Estacion de Trabajo</asp:Label></h3>
<asp:TextBox id="CNumEstacionTrabajo" runat="server" Visible="false" />
<asp:TextBox id="CNumCentr" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /> <asp:Label id="LRazonSocialCentro" runat="server" /></p>
<asp:Panel id="PanelConsulta" runat="server">
<table>
<tr><td>Identificador</td><td><asp:Label id="LIdentificador" runat="server" /></td></tr>
<tr><td>Descripcion</td><td><asp:Label id="LDescripcion" runat="server" /></td></tr>
<tr><td>Centro</td><td><asp:Label id="LSiglas" runat="server" /></td></tr>
<tr><td>Serie 1</td><td><asp:Label id="LSerie1" runat="server" /></td></tr>
<tr><td>Serie 2</td><td><asp:Label id="LSerie2" runat="server" /></td></tr>
</table>
<asp:Button id="BtnModificar" runat="server" Text="Modificar" CausesValidation="false" /> <asp:Button id="BtnEliminar2" runat="server" Text="Eliminar" CausesValidation="false" /> <asp:Button id="BtnSalir2" runat="server" Text="Salir" CausesValidation="false" />
</asp:Panel>
<asp:Panel id="PanelModificacion" runat="server" Visible="false">
<table>
<tr><td>Identificador</td><td><asp:TextBox id="CIdentificador" runat="server" MaxLength="16" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" /></td></tr>
<tr><td>Descripcion</td><td><asp:TextBox id="CDescripcion" runat="server" MaxLength="50" /></td></tr>
<tr><td>Centro</td><td><asp:DropDownList id="CNumCentro" runat="server" AutoPostBack="true" /></td></tr>
<tr><td>Serie 1</td><td><asp:DropDownList id="CSerie1" runat="server" AutoPostBack="true" /></td></tr>
<tr><td>Serie 2</td><td><asp:DropDownList id="CSerie2" runat="server" AutoPostBack="true" /></td></tr>
</table>
<asp:Button id="BtnGuardar" runat="server" Text="Guardar" /> <asp:Button id="BtnEliminar1" runat="server" Text="Eliminar" CausesValidation="false" /> <asp:Button id="BtnSalir1" runat="server" Text="Salir" CausesValidation="false" />
</asp:Panel>
</form>
</body>
</html>
