<%@ Page Language="C#" AutoEventWireup="false" Inherits="centro.series_facturas" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Series de Facturas</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Series de Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="LRazonSocialCentro" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CFormatoAux" runat="server" Visible="false" />
<asp:TextBox id="CSerie" runat="server" Visible="false" />
<asp:TextBox id="CNumSerie" runat="server" Visible="false" />
<p>Serie: <asp:TextBox id="CSerieNueva" runat="server" MaxLength="20" />
<asp:RegularExpressionValidator id="RESerie" runat="server" ControlToValidate="CSerieNueva" ValidationExpression="[A-Za-z0-9]{1,20}" ValidationGroup="alta" ErrorMessage="Serie invalida" />
Factura inicial: <asp:TextBox id="CNumFacturaNueva" runat="server" MaxLength="9" />
<asp:RequiredFieldValidator id="VFacturaNueva" runat="server" ControlToValidate="CNumFacturaNueva" ValidationGroup="alta" ErrorMessage="Falta la factura" />
<asp:RangeValidator id="REFacturaNueva" runat="server" ControlToValidate="CNumFacturaNueva" Type="Integer" MinimumValue="1" MaximumValue="999999999" ValidationGroup="alta" ErrorMessage="Factura invalida" /></p>
<p><asp:Label id="LSerieBF" runat="server">Serie electronica:</asp:Label> <asp:TextBox id="CSerieBF" runat="server" MaxLength="20" />
<asp:Label id="LMetodoFacturacionE" runat="server">Metodo:</asp:Label>
<asp:DropDownList id="CMetodoFacturacionE" runat="server">
<asp:ListItem Value="CADISA">CADISA</asp:ListItem>
<asp:ListItem Value="BUZONFISCAL">BUZONFISCAL</asp:ListItem>
</asp:DropDownList>
<asp:Button id="BtnAlta" runat="server" Text="Alta" ValidationGroup="alta" /></p>
<asp:DataGrid id="DatosSeries" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumSerie" HeaderText="Num" ReadOnly="true" />
<asp:BoundColumn DataField="NumCentro" HeaderText="Centro" ReadOnly="true" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" ReadOnly="true" />
<asp:TemplateColumn HeaderText="Serie">
<ItemTemplate><asp:Label id="LDescripcion" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Descripcion") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CDescripcion" runat="server" MaxLength="20" Text='<%# DataBinder.Eval(Container.DataItem, "Descripcion") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Factura">
<ItemTemplate><asp:Label id="LNumFacturaSerie" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "NumFacturaSerie") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CNumFacturaSerie" runat="server" MaxLength="9" Text='<%# DataBinder.Eval(Container.DataItem, "NumFacturaSerie") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" ReadOnly="true" />
<asp:BoundColumn DataField="FormatoFactura" HeaderText="Formato" ReadOnly="true" />
<asp:ButtonColumn CommandName="Delete" Text="Eliminar" />
<asp:EditCommandColumn EditText="Editar" UpdateText="Actualizar" CancelText="Cancelar" />
<asp:BoundColumn DataField="Facturas" HeaderText="Facturas" ReadOnly="true" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
