<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.importar_depto" %>
<html>
<head><title>Importar Departamento</title></head>
<body>
<form id="forma" method="post" enctype="multipart/form-data" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Importar Departamento</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumDepto" runat="server" Visible="false" />
<asp:TextBox id="CIDEN" runat="server" Visible="false" />
<asp:TextBox id="CIdentificadores" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:Panel id="PanelArchivo" runat="server">
<p>Archivo: <input type="file" id="Archivo" runat="server" />
<asp:RequiredFieldValidator id="VArchivo" runat="server" ControlToValidate="Archivo" ErrorMessage="*" /></p>
<p>Empresa: <asp:DropDownList id="CNumEmpresa" runat="server" />
<asp:RequiredFieldValidator id="VNumEmpresa" runat="server" ControlToValidate="CNumEmpresa" ErrorMessage="*" /></p>
</asp:Panel>
<asp:Panel id="PanelIdentificadores" runat="server" Visible="false">
<p>Departamento: <asp:Label id="LDescripcion" runat="server" /></p>
<asp:Panel id="PanelError" runat="server" Visible="false">
<p><asp:Label id="LDuplicado" runat="server" /></p>
<asp:RadioButtonList id="RadioAccionRealizar" runat="server" AutoPostBack="true">
<asp:ListItem Value="1">Importar como un Departamento nuevo</asp:ListItem>
<asp:ListItem Value="2">Importar en el Departamento existente</asp:ListItem>
<asp:ListItem Value="3">No importar</asp:ListItem>
</asp:RadioButtonList>
<asp:CheckBox id="chkActualizarCondVehi" runat="server" Text="Actualizar Conductores y Vehiculos existentes" />
</asp:Panel>
<p>Conductores: <asp:Label id="LConductores" runat="server" /></p>
<asp:DataGrid id="DatosConductor" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="Firma" HeaderText="Firma" />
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
