<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.modifica_empresa" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Modificar Empresa</title>
<script type="text/javascript" src="modifica_empresa.js"></script>
</head>
<body onload="cargar()">
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="VarHorasAutorizadas" runat="server" />
<input type="hidden" id="VarDiasAutorizadosMensual" runat="server" />
<input type="hidden" id="VarDiasAutorizadosSemanal" runat="server" />
<input type="hidden" id="VarDiasFacturacionMensual" runat="server" />
<input type="hidden" id="VarDiasFacturacionSemanal" runat="server" />
<input type="hidden" id="EstacionesDispNuevos" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Modificar Empresa</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /></p>
<p>Razon Social: <asp:TextBox id="CRazonSocial" runat="server" />
<asp:RequiredFieldValidator id="RRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRazonSocial" runat="server" ControlToValidate="CRazonSocial" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Siglas: <asp:TextBox id="CSiglas" runat="server" />
<asp:RequiredFieldValidator id="RSiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VSiglas" runat="server" ControlToValidate="CSiglas" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Direccion: <asp:TextBox id="CDireccion" runat="server" />
<asp:RequiredFieldValidator id="RDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VDireccion" runat="server" ControlToValidate="CDireccion" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Ciudad: <asp:TextBox id="CCiudad" runat="server" />
<asp:RequiredFieldValidator id="RCiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCiudad" runat="server" ControlToValidate="CCiudad" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Colonia: <asp:TextBox id="CColonia" runat="server" />
<asp:RequiredFieldValidator id="RColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VColonia" runat="server" ControlToValidate="CColonia" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Estado: <asp:DropDownList id="CEstado" runat="server" />
<asp:RequiredFieldValidator id="REstado" runat="server" ControlToValidate="CEstado" ErrorMessage="*" /></p>
<p>Codigo Postal: <asp:TextBox id="CCodigoPostal" runat="server" />
<asp:RequiredFieldValidator id="RCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ValidationExpression="\d{5}" ErrorMessage="*" /></p>
<p>RFC: <asp:TextBox id="CRFC" runat="server" MaxLength="13" /> <asp:TextBox id="CRFC2" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="RRFC" runat="server" ControlToValidate="CRFC" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRFC" runat="server" ControlToValidate="CRFC" ValidationExpression="[^#$*']{0,13}" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRFC2" runat="server" ControlToValidate="CRFC2" ValidationExpression="[^#$*']{0,5}" ErrorMessage="*" /></p>
<p>Telefono: <asp:TextBox id="CTelefono" runat="server" />
<asp:RequiredFieldValidator id="RTelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VTelefono" runat="server" ControlToValidate="CTelefono" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>CURP: <asp:TextBox id="CCURP" runat="server" />
<asp:RegularExpressionValidator id="RECURP" runat="server" ControlToValidate="CCURP" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Fax: <asp:TextBox id="CFax" runat="server" />
<asp:RequiredFieldValidator id="RFax" runat="server" ControlToValidate="CFax" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VFax" runat="server" ControlToValidate="CFax" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Credito Maximo: <asp:TextBox id="CCreditoMaximo" runat="server" />
<asp:RequiredFieldValidator id="RCreditoMaximo" runat="server" ControlToValidate="CCreditoMaximo" ErrorMessage="*" />
<asp:RangeValidator id="VCreditoMaximo" runat="server" ControlToValidate="CCreditoMaximo" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Codigo de Acceso Remoto: <asp:TextBox id="CCodAccesoRem" runat="server" />
<asp:RequiredFieldValidator id="RCodAccesoRem" runat="server" ControlToValidate="CCodAccesoRem" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCodAccesoRem" runat="server" ControlToValidate="CCodAccesoRem" ValidationExpression="[^#$*']*" ErrorMessage="*" /></p>
<p>Estado de Operacion: <asp:DropDownList id="CEstadoOper" runat="server" /> Tipo de Empresa: <asp:DropDownList id="CTipoEmpresa" runat="server" /></p>
<p>Facturas Vencidas: <asp:TextBox id="CNumFactVencidas" runat="server" />
<asp:RequiredFieldValidator id="VNumFactVencidas" runat="server" ControlToValidate="CNumFactVencidas" ErrorMessage="*" />
<asp:RangeValidator id="RENumFactVencidas" runat="server" ControlToValidate="CNumFactVencidas" Type="Integer" MinimumValue="0" MaximumValue="9999" ErrorMessage="*" /></p>
<p>Dias de Credito: <asp:TextBox id="CDiasCreditoFact" runat="server" />
<asp:RequiredFieldValidator id="RDiasCreditoFact" runat="server" ControlToValidate="CDiasCreditoFact" ErrorMessage="*" />
<asp:RangeValidator id="VDiasCreditoFact" runat="server" ControlToValidate="CDiasCreditoFact" Type="Integer" MinimumValue="0" MaximumValue="9999" ErrorMessage="*" /></p>
<p>Numero de Cuenta: <asp:TextBox id="CNumeroCuenta" runat="server" /> Email: <asp:TextBox id="CEmail" runat="server" /></p>
<p><input type="radio" id="RadioDiasFacturacion1" name="DiasFacturacion" runat="server" />Mensual
<input type="radio" id="RadioDiasFacturacion2" name="DiasFacturacion" runat="server" />Semanal
<input type="button" id="BtnDiasFacturacion" runat="server" /></p>
<p><asp:Label id="LSemana1" runat="server" />
<input type="checkbox" id="TodosS1" runat="server" onclick="marcar('S1',7,this.checked)" />Todos
<input type="checkbox" id="NingunoS1" runat="server" onclick="marcar('S1',7,!this.checked)" />Ninguno<br />
<input type="checkbox" id="S11" runat="server" />1 <input type="checkbox" id="S12" runat="server" />2 <input type="checkbox" id="S13" runat="server" />3 <input type="checkbox" id="S14" runat="server" />4 <input type="checkbox" id="S15" runat="server" />5 <input type="checkbox" id="S16" runat="server" />6 <input type="checkbox" id="S17" runat="server" />7</p>
<p><asp:Label id="LMes1" runat="server" />
<input type="checkbox" id="TodosM1" runat="server" onclick="marcar('M1',31,this.checked)" />Todos
<input type="checkbox" id="NingunoM1" runat="server" onclick="marcar('M1',31,!this.checked)" />Ninguno<br />
<input type="checkbox" id="M11" runat="server" />1 <input type="checkbox" id="M12" runat="server" />2 <input type="checkbox" id="M13" runat="server" />3 <input type="checkbox" id="M14" runat="server" />4 <input type="checkbox" id="M15" runat="server" />5 <input type="checkbox" id="M16" runat="server" />6 <input type="checkbox" id="M17" runat="server" />7 <input type="checkbox" id="M18" runat="server" />8 <input type="checkbox" id="M19" runat="server" />9 <input type="checkbox" id="M110" runat="server" />10 <input type="checkbox" id="M111" runat="server" />11 <input type="checkbox" id="M112" runat="server" />12 <input type="checkbox" id="M113" runat="server" />13 <input type="checkbox" id="M114" runat="server" />14 <input type="checkbox" id="M115" runat="server" />15 <input type="checkbox" id="M116" runat="server" />16 <input type="checkbox" id="M117" runat="server" />17 <input type="checkbox" id="M118" runat="server" />18 <input type="checkbox" id="M119" runat="server" />19 <input type="checkbox" id="M120" runat="server" />20 <input type="checkbox" id="M121" runat="server" />21 <input type="checkbox" id="M122" runat="server" />22 <input type="checkbox" id="M123" runat="server" />23 <input type="checkbox" id="M124" runat="server" />24 <input type="checkbox" id="M125" runat="server" />25 <input type="checkbox" id="M126" runat="server" />26 <input type="checkbox" id="M127" runat="server" />27 <input type="checkbox" id="M128" runat="server" />28 <input type="checkbox" id="M129" runat="server" />29 <input type="checkbox" id="M130" runat="server" />30 <input type="checkbox" id="M131" runat="server" />31</p>
<p>Departamentos:<br />
<select id="Deptos" runat="server" multiple="true" size="5" onchange="verDepto()"></select>
<input type="button" value="Quitar" onclick="quitarDepto()" /><br />
Nuevo: <input type="text" id="NuevoDepto" /> Codigo: <input type="text" id="NuevoCodigo" /> <input type="button" value="Agregar" onclick="agregarDepto()" /><br />
Estaciones: <select id="EstacionesDisp" runat="server" multiple="true" size="5"></select>
<input type="button" value="&gt;" onclick="moverEstaciones('EstacionesDisp','EstacionesAut')" />
<input type="button" value="&lt;" onclick="moverEstaciones('EstacionesAut','EstacionesDisp')" />
<select id="EstacionesAut" runat="server" multiple="true" size="5"></select></p>
<p>Definible 1: <asp:TextBox id="CDefinible1" runat="server" /> Definible 2: <asp:TextBox id="CDefinible2" runat="server" /> Definible 3: <asp:TextBox id="CDefinible3" runat="server" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" DataTextField="Descripcion" DataValueField="TipoPago" /> Cuenta de Pago: <asp:TextBox id="txtNumCtaPago" runat="server" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="txtNumCtaPago" ValidationExpression="[0-9]*" ErrorMessage="*" /></p>
<p>Opciones: <asp:TextBox id="COpcion1" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion2" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion3" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion4" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion5" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion6" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion7" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion8" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion9" runat="server" MaxLength="1" /> <asp:TextBox id="COpcion10" runat="server" MaxLength="1" /></p>
<p>Secuencia Conductores: <asp:DropDownList id="CSecDespCond" runat="server" /> Vehiculos: <asp:DropDownList id="CSecDespVehi" runat="server" /></p>
<p>Tipo de Periodo: <asp:DropDownList id="CTipoPeriodo" runat="server" /> Carga Max. Periodo: <asp:TextBox id="CCargaMaxPeriodo" runat="server" />
<asp:RequiredFieldValidator id="RCargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" ErrorMessage="*" />
<asp:RangeValidator id="VCargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Unidad de Saldo: <asp:DropDownList id="CUnidadDeSaldo" runat="server" /> Tipo de Saldo: <asp:DropDownList id="CTipoSaldo" runat="server" /></p>
<p>Fecha de Caducidad: <input type="text" id="CFechaCaducidad" runat="server" />
<asp:RequiredFieldValidator id="RFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" ErrorMessage="*" />
<asp:CompareValidator id="VFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" Operator="DataTypeCheck" Type="Date" ErrorMessage="*" /></p>
<p>Carga Max. por Venta: <asp:TextBox id="CCargaMaxpVenta" runat="server" /> <asp:TextBox id="CUnidadSald" runat="server" />
<asp:RequiredFieldValidator id="RCargaMaxpVenta" runat="server" ControlToValidate="CCargaMaxpVenta" ErrorMessage="*" />
<asp:RangeValidator id="VCargaMaxpVenta" runat="server" ControlToValidate="CCargaMaxpVenta" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Opciones Conductores: <input type="text" id="COpcion1Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion2Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion3Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion4Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion5Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion6Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion7Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion8Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion9Cond" runat="server" maxlength="1" /> <input type="text" id="COpcion10Cond" runat="server" maxlength="1" /></p>
<p>Opciones Vehiculos: <input type="text" id="COpcion1Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion2Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion3Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion4Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion5Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion6Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion7Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion8Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion9Vehi" runat="server" maxlength="1" /> <input type="text" id="COpcion10Vehi" runat="server" maxlength="1" /></p>
<p><input type="radio" id="RadioDiasAutorizados1" name="DiasAutorizados" runat="server" />Mensual
<input type="radio" id="RadioDiasAutorizados2" name="DiasAutorizados" runat="server" />Semanal
<input type="button" id="BtnDiasAutorizados" runat="server" />
<input type="button" id="BtnHorasAutorizadas" runat="server" value="Horas Autorizadas" />
<input type="button" id="BtnProductosAutorizados" runat="server" value="Productos Autorizados" />
<asp:TextBox id="DiasAutorizados" runat="server" /></p>
<div id="T2_7"><p><asp:Label id="LSemana2" runat="server" />
<input type="checkbox" id="TodosS2" runat="server" onclick="marcar('S2',7,this.checked)" />Todos
<input type="checkbox" id="NingunoS2" runat="server" onclick="marcar('S2',7,!this.checked)" />Ninguno<br />
<input type="checkbox" id="S21" runat="server" />1 <input type="checkbox" id="S22" runat="server" />2 <input type="checkbox" id="S23" runat="server" />3 <input type="checkbox" id="S24" runat="server" />4 <input type="checkbox" id="S25" runat="server" />5 <input type="checkbox" id="S26" runat="server" />6 <input type="checkbox" id="S27" runat="server" />7</p></div>
<div id="T2_8"><p><asp:Label id="LMes2" runat="server" />
<input type="checkbox" id="TodosM2" runat="server" onclick="marcar('M2',31,this.checked)" />Todos
<input type="checkbox" id="NingunoM2" runat="server" onclick="marcar('M2',31,!this.checked)" />Ninguno<br />
<input type="checkbox" id="M21" runat="server" />1 <input type="checkbox" id="M22" runat="server" />2 <input type="checkbox" id="M23" runat="server" />3 <input type="checkbox" id="M24" runat="server" />4 <input type="checkbox" id="M25" runat="server" />5 <input type="checkbox" id="M26" runat="server" />6 <input type="checkbox" id="M27" runat="server" />7 <input type="checkbox" id="M28" runat="server" />8 <input type="checkbox" id="M29" runat="server" />9 <input type="checkbox" id="M210" runat="server" />10 <input type="checkbox" id="M211" runat="server" />11 <input type="checkbox" id="M212" runat="server" />12 <input type="checkbox" id="M213" runat="server" />13 <input type="checkbox" id="M214" runat="server" />14 <input type="checkbox" id="M215" runat="server" />15 <input type="checkbox" id="M216" runat="server" />16 <input type="checkbox" id="M217" runat="server" />17 <input type="checkbox" id="M218" runat="server" />18 <input type="checkbox" id="M219" runat="server" />19 <input type="checkbox" id="M220" runat="server" />20 <input type="checkbox" id="M221" runat="server" />21 <input type="checkbox" id="M222" runat="server" />22 <input type="checkbox" id="M223" runat="server" />23 <input type="checkbox" id="M224" runat="server" />24 <input type="checkbox" id="M225" runat="server" />25 <input type="checkbox" id="M226" runat="server" />26 <input type="checkbox" id="M227" runat="server" />27 <input type="checkbox" id="M228" runat="server" />28 <input type="checkbox" id="M229" runat="server" />29 <input type="checkbox" id="M230" runat="server" />30 <input type="checkbox" id="M231" runat="server" />31</p></div>
<div id="T2_9"><p>Productos: <select id="ProductosDisp" runat="server" multiple="true" size="5"></select>
<input type="button" value="&gt;" onclick="mover('ProductosDisp','ProductosAut')" />
<input type="button" value="&lt;" onclick="mover('ProductosAut','ProductosDisp')" />
<select id="ProductosAut" runat="server" multiple="true" size="5"></select></p></div>
<div id="T2_10"><p><asp:Label id="LHoras1" runat="server" />
<input type="checkbox" id="TodosH1" runat="server" onclick="marcar('H1',24,this.checked)" />Todos
<input type="checkbox" id="NingunoH1" runat="server" onclick="marcar('H1',24,!this.checked)" />Ninguno<br />
<input type="checkbox" id="H11" runat="server" />1 <input type="checkbox" id="H12" runat="server" />2 <input type="checkbox" id="H13" runat="server" />3 <input type="checkbox" id="H14" runat="server" />4 <input type="checkbox" id="H15" runat="server" />5 <input type="checkbox" id="H16" runat="server" />6 <input type="checkbox" id="H17" runat="server" />7 <input type="checkbox" id="H18" runat="server" />8 <input type="checkbox" id="H19" runat="server" />9 <input type="checkbox" id="H110" runat="server" />10 <input type="checkbox" id="H111" runat="server" />11 <input type="checkbox" id="H112" runat="server" />12 <input type="checkbox" id="H113" runat="server" />13 <input type="checkbox" id="H114" runat="server" />14 <input type="checkbox" id="H115" runat="server" />15 <input type="checkbox" id="H116" runat="server" />16 <input type="checkbox" id="H117" runat="server" />17 <input type="checkbox" id="H118" runat="server" />18 <input type="checkbox" id="H119" runat="server" />19 <input type="checkbox" id="H120" runat="server" />20 <input type="checkbox" id="H121" runat="server" />21 <input type="checkbox" id="H122" runat="server" />22 <input type="checkbox" id="H123" runat="server" />23 <input type="checkbox" id="H124" runat="server" />24</p></div>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" OnClientClick="enviar();" />
</form>
</body>
</html>
