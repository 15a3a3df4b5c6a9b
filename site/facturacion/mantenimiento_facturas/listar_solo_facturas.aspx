<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_solo_facturas1" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Facturas</title>
<script type="text/javascript" src="/centro/facturacion/mantenimiento_facturas/facturas.js"></script>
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
<asp:Label id="lblEjecutar" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:DropDownList id="Combo" runat="server" />
<asp:TextBox id="Bandera" runat="server" />
<asp:TextBox id="CNumCentro" runat="server" />
<p>Serie: <asp:DropDownList id="CNumSerie" runat="server" />
De <asp:TextBox id="CFacturaInicial" runat="server" />
<asp:RequiredFieldValidator id="VFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" Type="Integer" MinimumValue="1" MaximumValue="99999999" ErrorMessage="12369" />
a <asp:TextBox id="CFacturaFinal" runat="server" />
<asp:RequiredFieldValidator id="VFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" Type="Integer" MinimumValue="0" MaximumValue="99999999" ErrorMessage="12369" />
<asp:CompareValidator id="CmpFacturas" runat="server" ControlToValidate="CFacturaFinal" ControlToCompare="CFacturaInicial" Type="Integer" Operator="GreaterThanEqual" ErrorMessage="La Factura Final debe ser Mayor que la Inicial" />
<asp:Button id="BtnBuscarFactura" runat="server" Text="Buscar" /></p>
<p><asp:Label id="lblMensaje" runat="server" /></p>
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumFactura" HeaderText="Factura" />
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:TemplateColumn HeaderText="Folio"><ItemTemplate><asp:Label id="lblFactura" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Factura") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Fecha_Emision" HeaderText="Emision" />
<asp:BoundColumn DataField="Siglas" HeaderText="Empresa" />
<asp:BoundColumn DataField="Adeudo" HeaderText="Adeudo" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:TemplateColumn HeaderText="Reportes" />
<asp:TemplateColumn HeaderText="Opcion"><ItemTemplate><asp:DropDownList id="COpcion" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Cancelada" HeaderText="Cancelada" />
<asp:BoundColumn DataField="TipoFactura" HeaderText="Tipo" />
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Num Empresa" />
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" />
<asp:BoundColumn DataField="VerificadaCFD" HeaderText="Verificada" />
<asp:BoundColumn DataField="VerificadaCCFD" HeaderText="Por Recancelar" />
<asp:BoundColumn DataField="NombreArchivo" HeaderText="Archivo" />
<asp:BoundColumn DataField="EnviadoPorCorreo" HeaderText="Correo" />
<asp:TemplateColumn HeaderText="Enviada"><ItemTemplate><asp:Label id="lblCorreoEnviado" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="ErrorFacturaElectronica" HeaderText="Error FE" />
<asp:BoundColumn DataField="Fecha_Emision" HeaderText="Fecha" DataFormatString="{0:d}" />
<asp:ButtonColumn CommandName="Delete" Text="Facturas de la Empresa" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
