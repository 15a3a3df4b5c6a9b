<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.asignar_id_cond" %>
<html>
<head><title>Asignar ID a Conductores</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="CIdentificadorAnt" runat="server" /><input type="hidden" id="CLocalizacion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" Text="Asignar ID a Conductores" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<asp:TextBox id="CNumConductor" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Razon Social: <asp:Label id="LRazonSocial" runat="server" /> RFC: <asp:Label id="LRFC" runat="server" /> Siglas: <asp:Label id="LSiglas" runat="server" /></p>
<p>Nombre: <asp:Label id="LNombre" runat="server" /> SobreNombre: <asp:Label id="LSobreNombre" runat="server" /> Estado: <asp:Label id="LEstadoOper" runat="server" /></p>
<p><asp:Label id="LIdentificador" runat="server" Text="Identificador Anterior: " Visible="false" /><asp:Label id="LIdentificadorAnt" runat="server" /></p>
<p>Identificador: <asp:TextBox id="CIdentificador" runat="server" MaxLength="16" />
<asp:RequiredFieldValidator id="VIdentificador" runat="server" ControlToValidate="CIdentificador" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REIdentificador" runat="server" ControlToValidate="CIdentificador" ValidationExpression="([a-fA-F0-9]*)*" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" /></p>
<p><asp:Button id="BtnGuardar" runat="server" Text="Guardar" />
<asp:Button id="BtnOmitir" runat="server" Text="Omitir" CausesValidation="false" />
<asp:Button id="BtnSalir" runat="server" Text="Salir" CausesValidation="false" /></p>
<p><asp:LinkButton id="LinkAnterior" runat="server" Text="Anterior" /> <asp:LinkButton id="LinkSiguiente" runat="server" Text="Siguiente" /></p>
</form>
</body>
</html>
