<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_conductores_remoto" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Conductores</title></head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<asp:TextBox id="CNumConductor" runat="server" Visible="false" />
<asp:TextBox id="CNumDepto" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /> <asp:Label id="CRazonSocial" runat="server" /> <asp:Label id="CSiglas" runat="server" /> <asp:Label id="CRFC" runat="server" />
<input type="button" id="BtnCambiarEmpresa" runat="server" value="Cambiar Empresa" /></p>
<table id="Table2" runat="server"><tr><td>
<asp:TextBox id="CBusqueda2" runat="server" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="[^']*" ErrorMessage="*" />
<asp:Button id="BtnBuscarConductor" runat="server" Text="Buscar" />
</td></tr></table>
<asp:DataGrid id="DatosConductor" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:TemplateColumn HeaderText="Num"><ItemTemplate><asp:Label id="LNumConductor" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "NumConductor") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="Depto" HeaderText="Depto" />
<asp:TemplateColumn HeaderText="Credito Max"><ItemTemplate><asp:Label id="LCreditoMax" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "CreditoMax") %>' /><asp:Label id="LUnidadDeSaldo" runat="server" Visible="false" Text='<%# DataBinder.Eval(Container.DataItem, "UnidadDeSaldo") %>' /><asp:Label id="LTipoSaldo" runat="server" Visible="false" Text='<%# DataBinder.Eval(Container.DataItem, "TipoSaldo") %>' /><asp:Label id="LEstadoOper" runat="server" Visible="false" Text='<%# DataBinder.Eval(Container.DataItem, "EstadoOper") %>' /></ItemTemplate></asp:TemplateColumn>
<asp:ButtonColumn CommandName="Delete" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
