<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.alta_empresa_facturacion" %>
<html>
<head><title>Alta de Empresa de Facturacion</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Alta de Empresas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<table>
<tr><td>Razon Social</td><td><asp:TextBox id="CRazonSocial" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="RRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*" /></td></tr>
<tr><td>Siglas</td><td><asp:TextBox id="CSiglas" runat="server" MaxLength="10" />
<asp:RequiredFieldValidator id="RSiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VSiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*" /></td></tr>
<tr><td>Direccion</td><td><asp:TextBox id="CDireccion" runat="server" MaxLength="50" />
<asp:RequiredFieldValidator id="RDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*" /></td></tr>
<tr><td>Ciudad</td><td><asp:TextBox id="CCiudad" runat="server" MaxLength="20" />
<asp:RequiredFieldValidator id="RCiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*" /></td></tr>
<tr><td>Colonia</td><td><asp:TextBox id="CColonia" runat="server" MaxLength="40" />
<asp:RequiredFieldValidator id="RColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*" /></td></tr>
<tr><td>Estado</td><td><asp:DropDownList id="CEstado" runat="server" />
<asp:RequiredFieldValidator id="REstado" runat="server" ControlToValidate="CEstado" ErrorMessage="*" /></td></tr>
<tr><td>Codigo Postal</td><td><asp:TextBox id="CCodigoPostal" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="RCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="5 Numeros" ValidationExpression="\d{5}" /></td></tr>
<tr><td>RFC</td><td><asp:TextBox id="CRFC" runat="server" MaxLength="18" />
<asp:RequiredFieldValidator id="RRFC" runat="server" ControlToValidate="CRFC" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRFC" runat="server" ControlToValidate="CRFC" ErrorMessage="XAXX010101000" ValidationExpression="[A-Za-z& ]{3,4}[0-9]{6}[A-Za-z0-9&]{3}" /></td></tr>
<tr><td>Telefono</td><td><asp:TextBox id="CTelefono" runat="server" MaxLength="15" />
<asp:RequiredFieldValidator id="RTelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VTelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="555-123-45-67" ValidationExpression="((-)*\d*)*" /></td></tr>
<tr><td>CURP</td><td><asp:TextBox id="CCURP" runat="server" MaxLength="18" />
<asp:RegularExpressionValidator id="RECURP" runat="server" ControlToValidate="CCURP" ErrorMessage="XAXX010101HDFXXX00" ValidationExpression="\w*" /></td></tr>
<tr><td>Fax</td><td><asp:TextBox id="CFax" runat="server" MaxLength="15" />
<asp:RequiredFieldValidator id="RFax" runat="server" ControlToValidate="CFax" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VFax" runat="server" ControlToValidate="CFax" ErrorMessage="555-123-45-67" ValidationExpression="((-)*\d*)*" /></td></tr>
<tr><td>Email</td><td><asp:TextBox id="CEmail" runat="server" MaxLength="50" />
<asp:RegularExpressionValidator id="VFax0" runat="server" ControlToValidate="CEmail" ErrorMessage="mi_correo@servidor.com" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /></td></tr>
</table>
<p><asp:Label id="LError" runat="server" /></p>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
</form>
</body>
</html>
