<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.BD" %>
<html>
<head><title>Bases de datos</title></head>
<body>
<form id="forma" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<asp:Label ID="Titulo" runat="server" /> <asp:Label ID="LUsuario" runat="server" /> <asp:Label ID="CRazonSocialES" runat="server" /><br />
<asp:DataGrid ID="DatosBD" runat="server" AutoGenerateColumns="False">
<Columns>
<asp:BoundColumn DataField="name" HeaderText="Base de datos" />
<asp:EditCommandColumn EditText="Seleccionar" />
</Columns>
</asp:DataGrid>
<asp:Button ID="BtnCerrar" runat="server" Text="Cerrar" />
</form>
</body>
</html>
