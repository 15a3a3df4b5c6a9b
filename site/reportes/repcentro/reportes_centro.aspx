<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.reportes_gasolinera" EnableEventValidation="false" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head>
<script type="text/javascript">
// Moves the selected options of one list box to the other (available <-> authorised).
function Mover(origen, destino) {
    var o = document.getElementById(origen), d = document.getElementById(destino);
    for (var i = o.options.length - 1; i >= 0; i--) {
        if (o.options[i].selected) { o.options[i].selected = false; d.appendChild(o.options[i]); }
    }
}
// The report reads the authorised users and series as posted, so every option of those lists is sent selected.
function SeleccionarAutorizados() {
    var listas = ['UsuariosAut', 'SeriesAut'];
    for (var j = 0; j < listas.length; j++) {
        var l = document.getElementById(listas[j]);
        if (l) for (var i = 0; i < l.options.length; i++) l.options[i].selected = l.options[i].value != '';
    }
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox ID="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<asp:Label ID="Titulo" runat="server">Reportes Gasolinera</asp:Label> Usuario: <asp:Label ID="LUsuario" runat="server" /><br />
<asp:TextBox ID="CNumCentro" runat="server" Visible="False" /><asp:TextBox ID="CNumUsuario" runat="server" Visible="False" /><asp:TextBox ID="CNumEmpresa" runat="server" Visible="False">0</asp:TextBox>
<asp:Label ID="LRazonSocialCentro" runat="server" /> (<asp:Label ID="LSiglasCentro" runat="server" />) RFC <asp:Label ID="LRFCCentro" runat="server" />

<asp:Panel ID="PanelDatosUsuario" runat="server" Visible="False">
<asp:Label ID="LDatosUsuario" runat="server" />: <asp:Label ID="LSobreNombre" runat="server" /> <asp:Label ID="LNombre" runat="server" />
<asp:Button ID="BtnCambiarUsuario" runat="server" Text="Cambiar Usuario" CausesValidation="False" />
</asp:Panel>

<asp:Panel ID="PanelTipoReporte" runat="server">
<asp:RadioButtonList ID="TipoReporte" runat="server" AutoPostBack="True">
<asp:ListItem Value="0" Selected="True">Movimientos por Empresa</asp:ListItem>
<asp:ListItem Value="32">Movimientos por Empresa Cortes 7-7 Dia a Dia</asp:ListItem>
<asp:ListItem Value="1">Ventas por Estacion</asp:ListItem>
<asp:ListItem Value="2">Balance</asp:ListItem>
<asp:ListItem Value="3">Movimientos por Usuario</asp:ListItem>
<asp:ListItem Value="4">Relacion de Credito</asp:ListItem>
<asp:ListItem Value="5">Estado de Cuenta</asp:ListItem>
<asp:ListItem Value="31">Cartera Vencida</asp:ListItem>
<asp:ListItem Value="6">Facturacion</asp:ListItem>
<asp:ListItem Value="7">Reporte de Pagos</asp:ListItem>
<asp:ListItem Value="26">Sin Cargo Tarjetas</asp:ListItem>
<asp:ListItem Value="8">Detallado Contado</asp:ListItem>
<asp:ListItem Value="12">Relacion de Cobranza</asp:ListItem>
<asp:ListItem Value="13">Movimientos Diversos de Gasolinera</asp:ListItem>
<asp:ListItem Value="14">Bitacora</asp:ListItem>
<asp:ListItem Value="15">Movimientos por Empresa (Siglas)</asp:ListItem>
<asp:ListItem Value="16">Grafica</asp:ListItem>
<asp:ListItem Value="17">Ventas por Producto</asp:ListItem>
<asp:ListItem Value="18">Pago de Estaciones</asp:ListItem>
<asp:ListItem Value="33">Reporte Mensual FE</asp:ListItem>
</asp:RadioButtonList>

<asp:Panel ID="PanelFechas" runat="server">
Fecha Inicial <input type="text" id="CFechaInicial" runat="server" /> Hora <asp:TextBox ID="CHoraInicial" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator ID="VFechaInicial" runat="server" ControlToValidate="CFechaInicial" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RequiredFieldValidator ID="VHoraInicial" runat="server" ControlToValidate="CHoraInicial" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:CompareValidator ID="REFechaInicial" runat="server" ControlToValidate="CFechaInicial" Operator="DataTypeCheck" Type="Date" Display="Dynamic">Fecha no valida</asp:CompareValidator>
<asp:RegularExpressionValidator ID="REHoraInicial" runat="server" ControlToValidate="CHoraInicial" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">Hora HHMM</asp:RegularExpressionValidator><br />
Fecha Final <input type="text" id="CFechaFinal" runat="server" /> Hora <asp:TextBox ID="CHoraFinal" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator ID="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RequiredFieldValidator ID="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:CompareValidator ID="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" Operator="DataTypeCheck" Type="Date" Display="Dynamic">Fecha no valida</asp:CompareValidator>
<asp:RegularExpressionValidator ID="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">Hora HHMM</asp:RegularExpressionValidator>
</asp:Panel>

<asp:Panel ID="PanelTipoEmpresa" runat="server">
<asp:CheckBoxList ID="CTipoEmpresa" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Credito</asp:ListItem>
<asp:ListItem Value="2" Selected="True">Debito</asp:ListItem>
</asp:CheckBoxList>
<asp:RadioButtonList ID="CTipoEmpresa2" runat="server" RepeatDirection="Horizontal" Visible="False">
<asp:ListItem Value="1">Credito</asp:ListItem>
<asp:ListItem Value="2">Debito</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>

<asp:Panel ID="PanelIntervaloEmpresas" runat="server">
Empresa Inicial <asp:TextBox ID="CEmpresaInicial" runat="server" />
<asp:RegularExpressionValidator ID="REEmpresaInicial" runat="server" ControlToValidate="CEmpresaInicial" ValidationExpression="^[\w\s\.\-&]*$" Display="Dynamic">*</asp:RegularExpressionValidator>
Empresa Final <asp:TextBox ID="CEmpresaFinal" runat="server" />
<asp:RegularExpressionValidator ID="REEmpresaFinal" runat="server" ControlToValidate="CEmpresaFinal" ValidationExpression="^[\w\s\.\-&]*$" Display="Dynamic">*</asp:RegularExpressionValidator>
</asp:Panel>
<asp:Panel ID="IntervaloEmpresas" runat="server" Visible="False">
<asp:CompareValidator ID="CompareFechas" runat="server" ControlToValidate="CFechaFinal" ControlToCompare="CFechaInicial" Operator="GreaterThanEqual" Type="Date" Display="Dynamic">*</asp:CompareValidator>
<asp:RequiredFieldValidator ID="VHora" runat="server" ControlToValidate="CHoraHasta" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:CompareValidator ID="REFecha" runat="server" ControlToValidate="CFechaHasta" Operator="DataTypeCheck" Type="Date" Display="Dynamic">*</asp:CompareValidator>
<asp:RegularExpressionValidator ID="REHFinal" runat="server" ControlToValidate="CHoraHasta" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">*</asp:RegularExpressionValidator>
</asp:Panel>

<asp:Panel ID="PanelRelacionCredito" runat="server" Visible="False">
Hasta <input type="text" id="CFechaHasta" runat="server" /> Hora <asp:TextBox ID="CHoraHasta" runat="server" MaxLength="4" />
<asp:CompareValidator ID="REFechaHasta" runat="server" ControlToValidate="CFechaHasta" Operator="DataTypeCheck" Type="Date" Display="Dynamic">Fecha no valida</asp:CompareValidator>
<asp:RegularExpressionValidator ID="REHoraHasta" runat="server" ControlToValidate="CHoraHasta" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">Hora HHMM</asp:RegularExpressionValidator>
<asp:RequiredFieldValidator ID="VHoraHasta" runat="server" ControlToValidate="CHoraHasta" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RequiredFieldValidator ID="VFechaHasta" runat="server" ControlToValidate="CFechaHasta" Display="Dynamic">*</asp:RequiredFieldValidator>
</asp:Panel>

<asp:Panel ID="PanelBitacora" runat="server" Visible="False">
<asp:RadioButtonList ID="RadioBitacora" runat="server" AutoPostBack="True">
<asp:ListItem Value="1">Vale de Bitacora</asp:ListItem>
<asp:ListItem Value="2">Vale de Traslado de Combustible</asp:ListItem>
</asp:RadioButtonList>
<asp:Panel ID="PanelCondVehi" runat="server" Visible="False">
Conductor <asp:DropDownList ID="CNumConductor" runat="server" /> Vehiculo <asp:DropDownList ID="CNumVehiculo" runat="server" />
</asp:Panel>
<asp:Panel ID="PanelUsuarios" runat="server" Visible="False">
<asp:ListBox ID="UsuariosDisp" runat="server" SelectionMode="Multiple" />
<input type="button" value="&gt;" onclick="Mover('UsuariosDisp', 'UsuariosAut');" /><input type="button" value="&lt;" onclick="Mover('UsuariosAut', 'UsuariosDisp');" />
<%-- One empty item: Mono's ListBox fails on posted values when it holds no item at all. --%>
<asp:ListBox ID="UsuariosAut" runat="server" SelectionMode="Multiple"><asp:ListItem Value="" /></asp:ListBox>
<asp:RequiredFieldValidator ID="Requiredfieldvalidator2" runat="server" ControlToValidate="UsuariosAut" Display="Dynamic">*</asp:RequiredFieldValidator>
</asp:Panel>
</asp:Panel>

<asp:Panel ID="PanelDetallado" runat="server"><asp:CheckBox ID="ChkDetallado" runat="server" Text="Detallado" AutoPostBack="True" /></asp:Panel>
<asp:Panel ID="PanelPendienteFacturar" runat="server"><asp:CheckBox ID="ChkPendienteFacturar" runat="server" Text="Pendiente de Facturar" /></asp:Panel>
<asp:Panel ID="PanelAgrupadoMes" runat="server" Visible="False"><asp:CheckBox ID="ChkAgrupadoMes" runat="server" Text="Agrupado por Mes" AutoPostBack="True" /></asp:Panel>
<asp:Panel ID="PanelAgruparFacturasPorMes" runat="server" Visible="False"><asp:CheckBox ID="chkAgruparFacturasPorMes" runat="server" Text="Agrupar Facturas por Mes" /></asp:Panel>
<asp:Panel ID="PanelDesglosado" runat="server" Visible="False"><asp:CheckBox ID="ChkDesglosado" runat="server" Text="Desglosado" AutoPostBack="True" /></asp:Panel>

<asp:Panel ID="PanelFiltroFechasExtra" runat="server" Visible="False">
<asp:CheckBox ID="chkAgregarFechaExtra" runat="server" Text="Agregar Fecha de Factura" AutoPostBack="True" />
<asp:Panel ID="PanelFechasExtra" runat="server" Visible="False">
Fecha Inicial <input type="text" id="CFechaInicialF" runat="server" /> Hora <asp:TextBox ID="CHoraInicialF" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="CFechaInicialF" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="CHoraInicialF" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:CompareValidator ID="Comparevalidator1" runat="server" ControlToValidate="CFechaInicialF" Operator="DataTypeCheck" Type="Date" Display="Dynamic">Fecha no valida</asp:CompareValidator>
<asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="CHoraInicialF" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">Hora HHMM</asp:RegularExpressionValidator><br />
Fecha Final <input type="text" id="CFechaFinalF" runat="server" /> Hora <asp:TextBox ID="CHoraFinalF" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="CFechaFinalF" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="CHoraFinalF" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:CompareValidator ID="Comparevalidator2" runat="server" ControlToValidate="CFechaFinalF" Operator="DataTypeCheck" Type="Date" Display="Dynamic">Fecha no valida</asp:CompareValidator>
<asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="CHoraFinalF" ValidationExpression="^([01]?[0-9]|2[0-3])[0-5][0-9]$" Display="Dynamic">Hora HHMM</asp:RegularExpressionValidator>
</asp:Panel>
</asp:Panel>

<asp:Panel ID="PanelSeries" runat="server" Visible="False">
<asp:ListBox ID="SeriesDisp" runat="server" SelectionMode="Multiple" />
<input type="button" value="&gt;" onclick="Mover('SeriesDisp', 'SeriesAut');" /><input type="button" value="&lt;" onclick="Mover('SeriesAut', 'SeriesDisp');" />
<asp:ListBox ID="SeriesAut" runat="server" SelectionMode="Multiple"><asp:ListItem Value="" /></asp:ListBox>
<asp:RequiredFieldValidator ID="Requiredfieldvalidator6" runat="server" ControlToValidate="SeriesAut" Display="Dynamic">*</asp:RequiredFieldValidator>
</asp:Panel>

<asp:Panel ID="PanelSiglas" runat="server" Visible="False">
Siglas <asp:TextBox ID="CSiglas" runat="server" />
<asp:RequiredFieldValidator ID="RSiglas" runat="server" ControlToValidate="CSiglas" Display="Dynamic">*</asp:RequiredFieldValidator>
<asp:RegularExpressionValidator ID="VSiglas" runat="server" ControlToValidate="CSiglas" ValidationExpression="^[\w\.\-]*$" Display="Dynamic">*</asp:RegularExpressionValidator>
</asp:Panel>

<asp:Panel ID="PanelGraficos" runat="server" Visible="False">
<asp:RadioButtonList ID="RIntervalosGraficos" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Horas</asp:ListItem><asp:ListItem Value="2">Dias</asp:ListItem><asp:ListItem Value="3">Meses</asp:ListItem>
</asp:RadioButtonList>
<asp:RadioButtonList ID="RAgrupadoGraficos" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Ventas</asp:ListItem><asp:ListItem Value="2">Productos</asp:ListItem>
</asp:RadioButtonList>
<asp:RadioButtonList ID="RGraficaGraficos" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Barras</asp:ListItem><asp:ListItem Value="2">Lineas</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>

<asp:Panel ID="PanelFE" runat="server" Visible="False">
Mes <asp:DropDownList ID="ddMesFE" runat="server">
<asp:ListItem Value="1">Enero</asp:ListItem><asp:ListItem Value="2">Febrero</asp:ListItem><asp:ListItem Value="3">Marzo</asp:ListItem>
<asp:ListItem Value="4">Abril</asp:ListItem><asp:ListItem Value="5">Mayo</asp:ListItem><asp:ListItem Value="6">Junio</asp:ListItem>
<asp:ListItem Value="7">Julio</asp:ListItem><asp:ListItem Value="8">Agosto</asp:ListItem><asp:ListItem Value="9">Septiembre</asp:ListItem>
<asp:ListItem Value="10">Octubre</asp:ListItem><asp:ListItem Value="11">Noviembre</asp:ListItem><asp:ListItem Value="12">Diciembre</asp:ListItem>
</asp:DropDownList>
Año <asp:DropDownList ID="ddAnoFE" runat="server" />
<asp:Button ID="btnDescargarArchivo" runat="server" Visible="False" CausesValidation="False" />
<asp:Label ID="lblArchivoTXT" runat="server" Visible="False" /><asp:Label ID="lblArchivoTXT0" runat="server" Visible="False" /><asp:Label ID="lblEjecutar" runat="server" />
</asp:Panel>

<asp:Panel ID="PanelOrdenCartera" runat="server" Visible="False">
<asp:RadioButtonList ID="RadioOrdenCartera" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Razon Social</asp:ListItem><asp:ListItem Value="2">Siglas</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>

<asp:Panel ID="PanelEstacion" runat="server" Visible="False">Estacion <asp:DropDownList ID="CNumEs" runat="server" /></asp:Panel>
<asp:Panel ID="PanelEstaciones" runat="server"><asp:CheckBoxList ID="CNumEsEs" runat="server" RepeatDirection="Horizontal" /></asp:Panel>

<asp:Panel ID="PanelPagosEstaciones" runat="server" Visible="False">
<asp:RadioButtonList ID="RadioPagosEstaciones" runat="server" RepeatDirection="Horizontal">
<asp:ListItem Value="1" Selected="True">Por Estacion</asp:ListItem><asp:ListItem Value="2">Por Empresas</asp:ListItem>
</asp:RadioButtonList>
</asp:Panel>

<asp:Button ID="BtnAceptar" runat="server" Text="Aceptar" OnClientClick="SeleccionarAutorizados();" />
<asp:Button ID="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="False" />
</asp:Panel>

<asp:Panel ID="PanelUsuario" runat="server" Visible="False">
<asp:TextBox ID="CBusqueda2" runat="server" />
<asp:Button ID="BtnLeer" runat="server" Text="Leer" CausesValidation="False" />
<asp:Button ID="BtnBuscar" runat="server" Text="Buscar" CausesValidation="False" />
<asp:DataGrid ID="DatosUsuario" runat="server" AutoGenerateColumns="False" AllowPaging="True" PageSize="10">
<Columns>
<asp:BoundColumn DataField="NumUsuario" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" Visible="False" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:EditCommandColumn EditText="Seleccionar" />
</Columns>
</asp:DataGrid>
<asp:Button ID="BtnRegresar" runat="server" Text="Regresar" CausesValidation="False" />
</asp:Panel>

<asp:Panel ID="PanelEmpresas" runat="server" Visible="False">
<asp:TextBox ID="CBusquedaEmp" runat="server" />
<asp:Button ID="BtnBuscarEmp" runat="server" Text="Buscar" CausesValidation="False" />
<asp:DataGrid ID="DatosEmpresa" runat="server" AutoGenerateColumns="False" AllowPaging="True" PageSize="10">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" Visible="False" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="RFC" HeaderText="RFC" />
<asp:EditCommandColumn EditText="Seleccionar" />
</Columns>
</asp:DataGrid>
<asp:Button ID="BtnRegresar2" runat="server" Text="Regresar" CausesValidation="False" />
</asp:Panel>
</form>
</body>
</html>
