<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.alta_centro" %>
<html>
<head><title>Alta de Estacion de Servicio</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Alta de Estaciones de Servicio</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>No. ES</td><td><asp:TextBox id="CNumEs" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="VNumEs" runat="server" ControlToValidate="CNumEs" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RENumEs" runat="server" ControlToValidate="CNumEs" ValidationExpression="\d*" ErrorMessage="Error" /></td></tr>
<tr><td>Razon Social</td><td><asp:TextBox id="CRazonSocial" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="RRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRazonSocial" runat="server" ControlToValidate="CRazonSocial" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Siglas</td><td><asp:TextBox id="CSiglas" runat="server" MaxLength="10" />
<asp:RequiredFieldValidator id="RSiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VSiglas" runat="server" ControlToValidate="CSiglas" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Direccion</td><td><asp:TextBox id="CDireccion" runat="server" MaxLength="50" />
<asp:RequiredFieldValidator id="RDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VDireccion" runat="server" ControlToValidate="CDireccion" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Colonia</td><td><asp:TextBox id="CColonia" runat="server" MaxLength="40" />
<asp:RequiredFieldValidator id="RColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VColonia" runat="server" ControlToValidate="CColonia" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Ciudad</td><td><asp:TextBox id="CCiudad" runat="server" MaxLength="20" />
<asp:RequiredFieldValidator id="RCiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCiudad" runat="server" ControlToValidate="CCiudad" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Estado</td><td><asp:DropDownList id="CEstado" runat="server" />
<asp:RequiredFieldValidator id="REstado" runat="server" ControlToValidate="CEstado" InitialValue=" " ErrorMessage="*" /></td></tr>
<tr><td>Codigo Postal</td><td><asp:TextBox id="CCodigoPostal" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="RCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ValidationExpression="\d{5}" ErrorMessage="5 Numeros" /></td></tr>
<tr><td>RFC</td><td><asp:TextBox id="CRFC" runat="server" MaxLength="18" />
<asp:RequiredFieldValidator id="RRFC" runat="server" ControlToValidate="CRFC" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRFC" runat="server" ControlToValidate="CRFC" ValidationExpression="\w*" ErrorMessage="ABCD800101AB1" /></td></tr>
<tr><td>Telefono</td><td><asp:TextBox id="CTelefono" runat="server" MaxLength="15" />
<asp:RequiredFieldValidator id="RTelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VTelefono" runat="server" ControlToValidate="CTelefono" ValidationExpression="((-)*\d*)*" ErrorMessage="555-000-00-00" /></td></tr>
<tr><td>Fax</td><td><asp:TextBox id="CFax" runat="server" MaxLength="15" />
<asp:RequiredFieldValidator id="RFax" runat="server" ControlToValidate="CFax" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VFax" runat="server" ControlToValidate="CFax" ValidationExpression="((-)*\d*)*" ErrorMessage="555-000-00-00" /></td></tr>
<tr><td>Direccion IP</td><td><asp:TextBox id="CDireccionIP" runat="server" MaxLength="30" />
<asp:RequiredFieldValidator id="VIP" runat="server" ControlToValidate="CDireccionIP" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REIP" runat="server" ControlToValidate="CDireccionIP" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Puerto</td><td><asp:TextBox id="CPuerto" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="VPuerto" runat="server" ControlToValidate="CPuerto" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REPuerto" runat="server" ControlToValidate="CPuerto" ValidationExpression="\d*" ErrorMessage="Error" /></td></tr>
<tr><td>IP de Conexion</td><td><asp:TextBox id="CDirIPConexion" runat="server" MaxLength="30" />
<asp:RequiredFieldValidator id="Requiredfieldvalidator1" runat="server" ControlToValidate="CDirIPConexion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="Regularexpressionvalidator1" runat="server" ControlToValidate="CDirIPConexion" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
</table>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" /> <asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
</form>
</body>
</html>
