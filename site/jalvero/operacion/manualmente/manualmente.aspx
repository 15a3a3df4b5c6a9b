<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.manualmente" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Finalizar Manualmente una Venta</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Finalizar Manualmente una Venta</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" Visible="false" /></p>
<p>Centro: <asp:Label id="CRazonSocialES" runat="server" /></p>
<asp:DataGrid id="DatosPosCarga" runat="server" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Posicion" />
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="FechaMov" HeaderText="Fecha" />
<asp:TemplateColumn HeaderText="Cantidad"><ItemTemplate><asp:TextBox id="Cantidad" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:EditCommandColumn EditText="Finalizar" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
