<%@ Page Language="C#" AutoEventWireup="false" Inherits="centro.comentarios" %>
<html>
<head><title>Comentarios de Facturas</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Comentarios de Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="LRazonSocialCentro" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:DataGrid id="DatosComentarios" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumComentario" HeaderText="Num" ReadOnly="true" />
<asp:BoundColumn DataField="Cancelado" HeaderText="Cancelado" ReadOnly="true" />
<asp:BoundColumn DataField="Dirigido" HeaderText="Dirigido" ReadOnly="true" />
<asp:TemplateColumn HeaderText="Comentario">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Comentario") %></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CComentario" runat="server" MaxLength="255" Text='<%# DataBinder.Eval(Container.DataItem, "Comentario") %>' /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Estado">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "DescrCancelado") %></ItemTemplate>
<EditItemTemplate><asp:DropDownList id="CCancelado" runat="server">
<asp:ListItem Value="False">ACTIVO</asp:ListItem>
<asp:ListItem Value="True">CANCELADO</asp:ListItem>
</asp:DropDownList></EditItemTemplate>
</asp:TemplateColumn>
<asp:EditCommandColumn EditText="Editar" UpdateText="Actualizar" CancelText="Cancelar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
