<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.facturacion_mantenimiento_facturas_listar_notas_credito" %>
<html>
<head><title>Notas de Credito</title>
<script type="text/javascript" src="/centro/facturacion/mantenimiento_facturas/facturas.js"></script>
</head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Notas de Credito</asp:Label></h3>
<asp:Label id="lblEjecutar" runat="server" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:DropDownList id="Combo" runat="server" />
<asp:TextBox id="Bandera" runat="server" />
<asp:TextBox id="CNumEs" runat="server" />
<asp:TextBox id="CCancelarFacturasPropias" runat="server" />
<asp:TextBox id="CCancelarFacturasTodas" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<p><asp:DropDownList id="CNumSerieNC" runat="server" />
<asp:TextBox id="CNotaCreditoInicial" runat="server" />
<asp:RequiredFieldValidator id="VFacturaInicial" runat="server" ControlToValidate="CNotaCreditoInicial" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaInicial" runat="server" ControlToValidate="CNotaCreditoInicial" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:TextBox id="CNotaCreditoFinal" runat="server" />
<asp:RequiredFieldValidator id="VFacturaFinal" runat="server" ControlToValidate="CNotaCreditoFinal" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaFinal" runat="server" ControlToValidate="CNotaCreditoFinal" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:CompareValidator id="CmpFacturas" runat="server" ControlToValidate="CNotaCreditoFinal" ControlToCompare="CNotaCreditoInicial" Operator="GreaterThanEqual" Type="Integer" ErrorMessage="*" />
<asp:Button id="BtnBuscarNotaCredito" runat="server" Text="Buscar" /></p>
<asp:Label id="lblMensaje" runat="server" />
<asp:DataGrid id="DatosNotasCredito" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumNotaCredito" HeaderText="Num" />
<asp:BoundColumn DataField="NumSerieNC" HeaderText="Serie" />
<asp:TemplateColumn HeaderText="Nota de Credito"><ItemTemplate><asp:Label id="lblFactura" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Factura") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Siglas" HeaderText="Empresa" />
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Adeudo" HeaderText="Adeudo" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:TemplateColumn HeaderText="Ver" />
<asp:BoundColumn DataField="FacturaPadre" HeaderText="Factura Padre" />
<asp:BoundColumn DataField="Cancelada" HeaderText="Cancelada" />
<asp:BoundColumn DataField="TipoFactura" HeaderText="Tipo" />
<asp:BoundColumn DataField="NumEmpresa" HeaderText="NumEmpresa" />
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" />
<asp:BoundColumn DataField="VerificadaCFD" HeaderText="CFD" />
<asp:BoundColumn DataField="VerificadaCCFD" HeaderText="CCFD" />
<asp:BoundColumn DataField="NombreArchivo" HeaderText="Archivo" />
<asp:BoundColumn DataField="EnviadoPorCorreo" HeaderText="Correo" />
<asp:BoundColumn DataField="NumUsuario" HeaderText="Usuario" />
<asp:BoundColumn DataField="ErrorFacturaElectronica" HeaderText="Error" />
<asp:BoundColumn DataField="Fecha_Emision" HeaderText="Fecha" DataFormatString="{0:d}" />
<asp:BoundColumn DataField="FacturaAplicada" HeaderText="Factura Aplicada" />
<asp:TemplateColumn HeaderText="Enviada"><ItemTemplate><asp:Label id="lblCorreoEnviado" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Opcion"><ItemTemplate><asp:DropDownList id="COpcion" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:ButtonColumn CommandName="Delete" Text="Facturas" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
