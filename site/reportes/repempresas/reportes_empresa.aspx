<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.reportes_empresa" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Reportes de Empresa</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.returnValue = false; document.getElementById(boton).click(); }
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumCondVehi" runat="server" />
<asp:TextBox id="CondVehi" runat="server" />
<asp:TextBox id="CNumCentro" runat="server" />
<input type="text" id="CFechaUltCorte" runat="server" />
<asp:Panel id="Panel1" runat="server">
<p><asp:Label id="CRazonSocial" runat="server" /> <asp:Label id="CSiglas" runat="server" /> <asp:Label id="CRFC" runat="server" />
<asp:Label id="CSaldo" runat="server" /> <asp:Label id="CTipoEmpresa" runat="server" /> <asp:Label id="CEstadoOper" runat="server" />
<asp:Label id="CNumConductores" runat="server" /> <asp:Label id="CNumVehiculos" runat="server" /></p>
<asp:Panel id="PanelDatosCondVehi" runat="server" Visible="false">
<p><asp:Label id="LDatosCondVehi" runat="server" />: <asp:Label id="LSobreNombre" runat="server" /> <asp:Label id="LNombre" runat="server" />
<asp:Label id="LDisponible" runat="server" /> <asp:Label id="LDepartamento" runat="server" />
<asp:Button id="BtnCambiarCondVehi" runat="server" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelTipoReporte" runat="server">
<asp:RadioButtonList id="TipoReporte" runat="server" AutoPostBack="true">
<asp:ListItem Value="0" Selected="True">Movimientos de la Cuenta Global</asp:ListItem>
<asp:ListItem Value="1">Saldo de Conductores y Vehiculos</asp:ListItem>
<asp:ListItem Value="2">Consumos Realizados por Conductores</asp:ListItem>
<asp:ListItem Value="3">Consumos Realizados por Vehiculos</asp:ListItem>
<asp:ListItem Value="11">Consumos Realizados por el Centro</asp:ListItem>
<asp:ListItem Value="4">Cargas a Conductores</asp:ListItem>
<asp:ListItem Value="5">Cargas a Vehiculos</asp:ListItem>
<asp:ListItem Value="6">Consumos de un Conductor</asp:ListItem>
<asp:ListItem Value="7">Consumos de un Vehiculo</asp:ListItem>
<asp:ListItem Value="12">Cargas de un Vehiculo</asp:ListItem>
<asp:ListItem Value="8">Facturado vs Cobrado</asp:ListItem>
<asp:ListItem Value="9">Relacion de Creditos</asp:ListItem>
<asp:ListItem Value="10">Reporte de Texto</asp:ListItem>
<asp:ListItem Value="13">Reporte de Relaciones</asp:ListItem>
</asp:RadioButtonList>
<asp:Panel id="PanelFechas" runat="server">
<p>Del <input type="text" id="CFechaInicial" runat="server" /> <asp:TextBox id="CHoraInicial" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="*" />
<asp:CompareValidator id="REFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="dd/mm/aaaa" Type="Date" Operator="DataTypeCheck" />
<asp:RegularExpressionValidator id="REHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="hhmm" ValidationExpression="(0?[0-9]|1[0-9]|2[0-3])[0-5][0-9]" /></p>
<p>Al <input type="text" id="CFechaFinal" runat="server" /> <asp:TextBox id="CHoraFinal" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="*" />
<asp:CompareValidator id="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="dd/mm/aaaa" Type="Date" Operator="DataTypeCheck" />
<asp:RegularExpressionValidator id="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="hhmm" ValidationExpression="(0?[0-9]|1[0-9]|2[0-3])[0-5][0-9]" />
<asp:CompareValidator id="CompareValidator1" runat="server" ControlToValidate="CFechaFinal" ControlToCompare="CFechaInicial" Type="Date" Operator="GreaterThanEqual" ErrorMessage="La fecha final es anterior a la inicial" /></p>
</asp:Panel>
<asp:Panel id="PanelTipoMov" runat="server">
<asp:RadioButtonList id="CTipoMov" runat="server">
<asp:ListItem Value="-1" Selected="True">Todos</asp:ListItem>
<asp:ListItem Value="0">Abonos</asp:ListItem>
<asp:ListItem Value="1">Cargos</asp:ListItem>
<asp:ListItem Value="3">Ventas</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>
<asp:Panel id="PanelFechaFact" runat="server" Visible="false">
<asp:RadioButtonList id="CAgrupado" runat="server">
<asp:ListItem Value="0" Selected="True">No Agrupado</asp:ListItem>
<asp:ListItem Value="1">Agrupado</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>
<asp:Panel id="PanelSoloConductores" runat="server" Visible="false">
<asp:CheckBox id="ChkSoloConductores" runat="server" Text="Solo Conductores" />
</asp:Panel>
<asp:Panel id="PanelSoloVehiculos" runat="server" Visible="false">
<asp:CheckBox id="ChkSoloVehiculos" runat="server" Text="Solo Vehiculos" />
<asp:CheckBox id="ChkAgrupadoDepto" runat="server" Text="Agrupado por Departamento" />
</asp:Panel>
<asp:Panel id="PanelDetallado" runat="server" Visible="false">
<asp:CheckBox id="ChkDetallado" runat="server" Text="Detallado" />
</asp:Panel>
<asp:Panel id="PanelRelacionCredito" runat="server" Visible="false">
<p>Hasta <input type="text" id="CFechaHasta" runat="server" /> <asp:TextBox id="CHoraHasta" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaHasta" runat="server" ControlToValidate="CFechaHasta" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraHasta" runat="server" ControlToValidate="CHoraHasta" ErrorMessage="*" />
<asp:CompareValidator id="REFechaHasta" runat="server" ControlToValidate="CFechaHasta" ErrorMessage="dd/mm/aaaa" Type="Date" Operator="DataTypeCheck" />
<asp:RegularExpressionValidator id="REHoraHasta" runat="server" ControlToValidate="CHoraHasta" ErrorMessage="hhmm" ValidationExpression="(0?[0-9]|1[0-9]|2[0-3])[0-5][0-9]" /></p>
</asp:Panel>
<asp:Panel id="PanelTexto" runat="server" Visible="false">
<asp:DropDownList id="CNumFormato" runat="server" />
<asp:CheckBoxList id="ChkTexto" runat="server">
<asp:ListItem Value="0">Abonos</asp:ListItem>
<asp:ListItem Value="1">Cargos</asp:ListItem>
<asp:ListItem Value="3">Ventas</asp:ListItem>
</asp:CheckBoxList>
<asp:DropDownList id="CFiltradoPor" runat="server">
<asp:ListItem>Fecha</asp:ListItem>
<asp:ListItem>FechaFact</asp:ListItem>
</asp:DropDownList>
</asp:Panel>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelCondVehi" runat="server" Visible="false">
<p><asp:TextBox id="CBusqueda2" runat="server" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" CausesValidation="false" /></p>
<asp:DataGrid id="DatosCondVehi" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumCondVehi" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="CreditoMax" HeaderText="Credito" />
<asp:BoundColumn DataField="Depto" HeaderText="Depto" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
<asp:BoundColumn DataField="UnidadDeSaldo" HeaderText="Unidad" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnRegresar" runat="server" Text="Regresar" CausesValidation="false" />
</asp:Panel>
</asp:Panel>
</form>
</body>
</html>
