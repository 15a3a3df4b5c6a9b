<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_facturas" %>
<html>
<head><title>Facturas</title>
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
<h3><asp:Label id="Titulo" runat="server">Facturas</asp:Label></h3>
<asp:Label id="lblEjecutar" runat="server" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumCentro" runat="server" />
<asp:DropDownList id="Combo" runat="server" />
<asp:TextBox id="Bandera" runat="server" />
<asp:TextBox id="Cancelada" runat="server" />
<asp:TextBox id="ReImpresa" runat="server" />
<p><asp:Label id="CRazonSocial" runat="server" /> <asp:Label id="CSiglas" runat="server" /> <asp:Label id="CRFC" runat="server" />
<input type="button" id="BtnCambiarEmpresa" runat="server" value="Cambiar Empresa" /></p>
<table id="Table2" runat="server"><tr><td>
<asp:DropDownList id="CNumSerie" runat="server" />
<asp:TextBox id="CFacturaInicial" runat="server" />
<asp:RequiredFieldValidator id="VFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:TextBox id="CFacturaFinal" runat="server" />
<asp:RequiredFieldValidator id="VFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:CompareValidator id="CmpFacturas" runat="server" ControlToValidate="CFacturaFinal" ControlToCompare="CFacturaInicial" Operator="GreaterThanEqual" Type="Integer" ErrorMessage="*" />
<asp:Button id="BtnBuscarFactura" runat="server" Text="Buscar" />
</td></tr></table>
<asp:Label id="lblMensaje" runat="server" />
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumFactura" HeaderText="Num" />
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:TemplateColumn HeaderText="Factura"><ItemTemplate><asp:Label id="lblFactura" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Factura") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Adeudo" HeaderText="Adeudo" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:TemplateColumn HeaderText="Ver" />
<asp:BoundColumn DataField="NumUsuario" HeaderText="Usuario" />
<asp:BoundColumn DataField="Cancelada" HeaderText="Cancelada" />
<asp:BoundColumn DataField="TipoFactura" HeaderText="Tipo" />
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" />
<asp:BoundColumn DataField="VerificadaCFD" HeaderText="CFD" />
<asp:BoundColumn DataField="VerificadaCCFD" HeaderText="CCFD" />
<asp:BoundColumn DataField="NombreArchivo" HeaderText="Archivo" />
<asp:BoundColumn DataField="EnviadoPorCorreo" HeaderText="Correo" />
<asp:TemplateColumn HeaderText="Enviada"><ItemTemplate><asp:Label id="lblCorreoEnviado" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="ErrorFacturaElectronica" HeaderText="Error" />
<asp:BoundColumn DataField="Fecha_Emision" HeaderText="Fecha" DataFormatString="{0:d}" />
<asp:TemplateColumn HeaderText="Opcion"><ItemTemplate><asp:DropDownList id="COpcion" runat="server" /></ItemTemplate></asp:TemplateColumn>
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
