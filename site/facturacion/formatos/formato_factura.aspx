<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.formato_factura" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Formato de Factura</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Formato de Factura</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumFormatoFactura" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CIVA" runat="server" Visible="false" />
<p>Descripcion: <asp:TextBox id="CFormatoFactura" runat="server" MaxLength="50" />
<asp:RequiredFieldValidator id="VFormatoFactura" runat="server" ControlToValidate="CFormatoFactura" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REFormatoFactura" runat="server" ControlToValidate="CFormatoFactura" ValidationExpression="[^']*" ErrorMessage="*" /></p>
<p>Renglones de la factura: <asp:TextBox id="CTamanoFact" runat="server" /> <asp:TextBox id="TextBox2" runat="server" Visible="false" />
<asp:RequiredFieldValidator id="VTamanoFact" runat="server" ControlToValidate="CTamanoFact" ErrorMessage="*" />
<asp:RangeValidator id="RETamanoFact" runat="server" ControlToValidate="CTamanoFact" Type="Integer" MinimumValue="1" MaximumValue="999" ErrorMessage="*" /></p>
<p>Articulos por factura: <asp:TextBox id="CNumArtFact" runat="server" />
<asp:RequiredFieldValidator id="VNumArtFact" runat="server" ControlToValidate="CNumArtFact" ErrorMessage="*" />
<asp:RangeValidator id="RENumArtFact" runat="server" ControlToValidate="CNumArtFact" Type="Integer" MinimumValue="0" MaximumValue="999" ErrorMessage="*" /></p>
<p>Inicio: <asp:TextBox id="CInicio" runat="server" />
<asp:RegularExpressionValidator id="REInicio" runat="server" ControlToValidate="CInicio" ValidationExpression="[0-9,]*" ErrorMessage="*" /></p>
<p>Renglones de tickets: <asp:TextBox id="CRenglonesTickets" runat="server" />
<asp:RequiredFieldValidator id="VRenglonesTickets" runat="server" ControlToValidate="CRenglonesTickets" ErrorMessage="*" />
<asp:RangeValidator id="RERenglonesTickets" runat="server" ControlToValidate="CRenglonesTickets" Type="Integer" MinimumValue="0" MaximumValue="999" ErrorMessage="*" /></p>
<p><asp:CheckBox id="ChkClavePemex" runat="server" Text="Clave Pemex" />
<asp:CheckBox id="ChkIVADesglosado" runat="server" Text="IVA Desglosado" />
<asp:CheckBox id="ChkAjustarVolumen" runat="server" Text="Ajustar Volumen" /></p>
<asp:DataGrid id="DatosElementosFact" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumElementoFact" HeaderText="Num" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Elemento" />
<asp:TemplateColumn HeaderText="Agregar"><ItemTemplate><asp:CheckBox id="ChkAgregarElemento" runat="server" Checked="true" /></ItemTemplate></asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Renglon"><ItemTemplate><asp:TextBox id="CRenglon" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Renglon") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Columna"><ItemTemplate><asp:TextBox id="CColumna" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Columna") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Tamano"><ItemTemplate><asp:TextBox id="CTamano" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Tamaño") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Alineacion"><ItemTemplate><asp:DropDownList id="CAlineacion" runat="server"><asp:ListItem Value="1">Derecha</asp:ListItem><asp:ListItem Value="2">Izquierda</asp:ListItem></asp:DropDownList></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Alineacion" Visible="false" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
<asp:Label id="LVistaPrevia" runat="server" />
</form>
</body>
</html>
