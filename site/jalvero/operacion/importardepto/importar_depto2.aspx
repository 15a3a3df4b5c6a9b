<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.importar_depto2" %>
<html>
<head><title>Importar Empresa</title></head>
<body>
<form id="forma" method="post" enctype="multipart/form-data" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Importar Empresa</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CIdentificadores" runat="server" Visible="false" />
<asp:TextBox id="CIDEN" runat="server" Visible="false" />
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:Panel id="PanelArchivo" runat="server">
<p>Archivo: <input type="file" id="Archivo" runat="server" />
<asp:RequiredFieldValidator id="VArchivo" runat="server" ControlToValidate="Archivo" ErrorMessage="*" /></p>
</asp:Panel>
<asp:Panel id="PanelIdentificadores" runat="server" Visible="false">
<p><asp:Label id="Label1" runat="server">Empresa</asp:Label></p>
<p>RazonSocial: <asp:Label id="LRazonSocial" runat="server" /></p>
<p>Siglas: <asp:Label id="LSiglas" runat="server" /></p>
<p>Direccion: <asp:Label id="LDireccion" runat="server" /></p>
<p>Ciudad: <asp:Label id="LCiudad" runat="server" /></p>
<p>Colonia: <asp:Label id="LColonia" runat="server" /></p>
<p>Estado: <asp:Label id="LEstado" runat="server" /> <asp:Label id="CEstado" runat="server" Visible="false" /></p>
<p>CodigoPostal: <asp:Label id="LCodigoPostal" runat="server" /></p>
<p>RFC: <asp:Label id="LRFC" runat="server" /></p>
<p>Telefono: <asp:Label id="LTelefono" runat="server" /></p>
<p>CURP: <asp:Label id="LCURP" runat="server" /></p>
<p>Fax: <asp:Label id="LFax" runat="server" /></p>
<p>CreditoMaximo: <asp:Label id="LCreditoMaximo" runat="server" /></p>
<p>CodAccesoRem: <asp:Label id="LCodAccesoRem" runat="server" /></p>
<p>TipoEmpresa: <asp:Label id="LTipoEmpresa" runat="server" /> <asp:Label id="CTipoEmpresa" runat="server" Visible="false" /></p>
<p>DiasCreditoFact: <asp:Label id="LDiasCreditoFact" runat="server" /></p>
<p>EstadoOper: <asp:Label id="LEstadoOper" runat="server" /> <asp:Label id="CEstadoOper" runat="server" Visible="false" /></p>
<p>NumeroCuenta: <asp:Label id="LNumeroCuenta" runat="server" /></p>
<p>NumFactVencidas: <asp:Label id="LNumFactVencidas" runat="server" /></p>
<asp:Panel id="PanelError" runat="server" Visible="false">
<p><asp:Label id="LDuplicado" runat="server" /></p>
<asp:RadioButtonList id="RadioAccionRealizar" runat="server" AutoPostBack="true">
<asp:ListItem Value="1" Selected="true">Importar como una Empresa nueva</asp:ListItem>
<asp:ListItem Value="2">Importar en la Empresa existente</asp:ListItem>
<asp:ListItem Value="3">No importar</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>
<p>Conductores: <asp:Label id="LConductores" runat="server" /></p>
<asp:DataGrid id="DatosConductor" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="Firma" HeaderText="Firma" />
<asp:BoundColumn DataField="Departamento" HeaderText="Departamento" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="CargaMax" HeaderText="CargaMax" />
<asp:BoundColumn DataField="CreditoMax" HeaderText="CreditoMax" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="EstadoOper" />
<asp:BoundColumn DataField="CargaMaxPeriodo" HeaderText="CargaMaxPeriodo" />
<asp:BoundColumn DataField="TipoPeriodo" HeaderText="TipoPeriodo" />
<asp:BoundColumn DataField="SecDespacho" HeaderText="SecDespacho" />
<asp:BoundColumn DataField="FechaCaducidad" HeaderText="FechaCaducidad" />
<asp:BoundColumn DataField="UnidadDeSaldo" HeaderText="UnidadDeSaldo" />
<asp:BoundColumn DataField="TipoSaldo" HeaderText="TipoSaldo" />
<asp:BoundColumn DataField="DiasAut" HeaderText="DiasAut" />
<asp:BoundColumn DataField="DiasAutSem" HeaderText="DiasAutSem" />
<asp:BoundColumn DataField="HorasAut" HeaderText="HorasAut" />
<asp:BoundColumn DataField="ProductosAutorizados" HeaderText="ProductosAutorizados" />
</Columns>
</asp:DataGrid>
<p>Vehiculos: <asp:Label id="LVehiculos" runat="server" /></p>
<asp:DataGrid id="DatosVehiculo" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="Firma" HeaderText="Firma" />
<asp:BoundColumn DataField="Departamento" HeaderText="Departamento" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="Placas" />
<asp:BoundColumn DataField="Nombre" HeaderText="Descripcion" />
<asp:BoundColumn DataField="CargaMax" HeaderText="CargaMax" />
<asp:BoundColumn DataField="CreditoMax" HeaderText="CreditoMax" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="EstadoOper" />
<asp:BoundColumn DataField="CargaMaxPeriodo" HeaderText="CargaMaxPeriodo" />
<asp:BoundColumn DataField="TipoPeriodo" HeaderText="TipoPeriodo" />
<asp:BoundColumn DataField="SecDespacho" HeaderText="SecDespacho" />
<asp:BoundColumn DataField="FechaCaducidad" HeaderText="FechaCaducidad" />
<asp:BoundColumn DataField="UnidadDeSaldo" HeaderText="UnidadDeSaldo" />
<asp:BoundColumn DataField="TipoSaldo" HeaderText="TipoSaldo" />
<asp:BoundColumn DataField="DiasAut" HeaderText="DiasAut" />
<asp:BoundColumn DataField="DiasAutSem" HeaderText="DiasAutSem" />
<asp:BoundColumn DataField="HorasAut" HeaderText="HorasAut" />
<asp:BoundColumn DataField="ProductosAutorizados" HeaderText="ProductosAutorizados" />
</Columns>
</asp:DataGrid>
</asp:Panel>
<asp:Panel id="PanelResultados" runat="server" Visible="false">
<p><asp:Label id="LResultadosIden" runat="server" /></p>
<asp:ListBox id="CResultadosIden" runat="server" />
<p><asp:Label id="LResultadosCond" runat="server" /></p>
<asp:ListBox id="CResultadosCond" runat="server" />
<p><asp:Label id="LResultadosVehi" runat="server" /></p>
<asp:ListBox id="CResultadosVehi" runat="server" />
<asp:Button id="BtnBitacora" runat="server" Text="Bitacora" CausesValidation="false" />
</asp:Panel>
<asp:Button id="BtnAtras" runat="server" Text="Atras" Visible="false" CausesValidation="false" />
<asp:Button id="BtnSiguiente" runat="server" Text="Siguiente" />
<asp:Button id="BtnFinalizar" runat="server" Text="Finalizar" Visible="false" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
</form>
</body>
</html>
