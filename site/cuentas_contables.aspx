<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.cuentas_contables" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Cuentas Contables</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Cuentas Contables</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="LRazonSocialCentro" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:DataGrid id="DatosCuentas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumNumeroCuenta" HeaderText="Num" ReadOnly="true" />
<asp:TemplateColumn HeaderText="Numero de Cuenta">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "NumeroCuenta") %></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CNumeroCuenta" runat="server" MaxLength="30" Text='<%# DataBinder.Eval(Container.DataItem, "NumeroCuenta") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Descripcion">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Descripcion") %></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CDescripcion" runat="server" MaxLength="60" Text='<%# DataBinder.Eval(Container.DataItem, "Descripcion") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Concepto">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Concepto") %></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CConcepto" runat="server" MaxLength="60" Text='<%# DataBinder.Eval(Container.DataItem, "Concepto") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:EditCommandColumn EditText="Editar" UpdateText="Actualizar" CancelText="Cancelar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
