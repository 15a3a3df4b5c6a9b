<%@ Page Language="VB" AutoEventWireup="false" Inherits="facturacion_series_notacredito_series_notacredito_configuracion" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Series de Notas de Credito</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Series de Notas de Credito</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="LRazonSocialES" runat="server" /></p>
<asp:TextBox id="CNumEs" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CFormatoAux" runat="server" Visible="false" />
<asp:TextBox id="CNumSerie" runat="server" Visible="false" />
<asp:TextBox id="CSerieElectronicaAux" runat="server" Visible="false" />
<asp:TextBox id="CSerie" runat="server" Visible="false" />
<p>Serie: <asp:TextBox id="CSerieBF" runat="server" MaxLength="20" />
<asp:RegularExpressionValidator id="RESerie" runat="server" ControlToValidate="CSerieBF" ValidationExpression="[A-Za-z0-9]{1,20}" ValidationGroup="alta" ErrorMessage="Serie invalida" />
Nota inicial: <asp:TextBox id="CNumNCNueva" runat="server" MaxLength="9" />
<asp:RequiredFieldValidator id="VFacturaNueva" runat="server" ControlToValidate="CNumNCNueva" ValidationGroup="alta" ErrorMessage="Falta la nota" />
<asp:RangeValidator id="REFacturaNueva" runat="server" ControlToValidate="CNumNCNueva" Type="Integer" MinimumValue="1" MaximumValue="999999999" ValidationGroup="alta" ErrorMessage="Nota invalida" />
<asp:Label id="LMetodoFacturacionE" runat="server">Metodo:</asp:Label>
<asp:DropDownList id="CMetodoFacturacionE" runat="server">
<asp:ListItem Value="CADISA">CADISA</asp:ListItem>
<asp:ListItem Value="BUZONFISCAL">BUZONFISCAL</asp:ListItem>
</asp:DropDownList>
<asp:Button id="BtnAlta" runat="server" Text="Alta" ValidationGroup="alta" /></p>
<p><asp:Label id="lblMensaje" runat="server" /></p>
<asp:DataGrid id="DatosSeriesNC" runat="server" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="NumSerieNC" HeaderText="Num" ReadOnly="true" />
<asp:TemplateColumn HeaderText="Serie">
<ItemTemplate><asp:Label id="LSerieBF" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "SerieBF") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CSerieBF" runat="server" MaxLength="20" Text='<%# DataBinder.Eval(Container.DataItem, "SerieBF") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Nota">
<ItemTemplate><asp:Label id="LNumNCSerie" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "NumNCSerie") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CNumNCSerie" runat="server" MaxLength="9" Text='<%# DataBinder.Eval(Container.DataItem, "NumNCSerie") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" ReadOnly="true" />
<asp:EditCommandColumn EditText="Editar" UpdateText="Actualizar" CancelText="Cancelar" />
<asp:ButtonColumn CommandName="Delete" Text="Eliminar" />
<asp:BoundColumn DataField="NotasCredito" HeaderText="Notas" ReadOnly="true" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
