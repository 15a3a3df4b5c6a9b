<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_formatos_reportes" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<body>
<form id="forma" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<asp:Label ID="Titulo" runat="server">Formatos de Reportes Personalizados</asp:Label>
<asp:TextBox ID="CNumCentro" runat="server" Visible="False" /><asp:TextBox ID="CNumUsuario" runat="server" Visible="False" />
<asp:TextBox ID="CNumFormato" runat="server" Visible="False" /><asp:TextBox ID="CFormato" runat="server" Visible="False" />
<asp:Label ID="LUsuario" runat="server" /> <asp:Label ID="LRazonSocialES" runat="server" />
<asp:DataGrid ID="DatosFormatos" runat="server" AutoGenerateColumns="False" AllowPaging="True">
<Columns>
<asp:BoundColumn DataField="NumFormatoReporte" HeaderText="Numero" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="TipoReporte" HeaderText="Tipo" />
<asp:EditCommandColumn EditText="Modificar" />
<asp:ButtonColumn CommandName="Delete" Text="Eliminar" />
</Columns>
</asp:DataGrid>
<asp:Button ID="BtnAlta" runat="server" Text="Nuevo Formato" />
</form>
</body>
</html>
