<%@ Control Language="VB" Inherits="ASP.controles_busquedaajax_ascx" ClassName="busquedaajax" %>
<asp:ScriptManagerProxy ID="Proxy" runat="server">
<Services><asp:ServiceReference Path="~/WSBusquedas.asmx" /></Services>
</asp:ScriptManagerProxy>
<input type="text" name="<%= UniqueID %>$CEmpresa" id="<%= ClientID %>_CEmpresa" list="<%= ClientID %>_lista" autocomplete="off" onkeyup="BuscarEmpresaAjax(this, '<%= ClientID %>_lista')" />
<datalist id="<%= ClientID %>_lista"></datalist>
<script type="text/javascript">
// Fills the list with the companies ("NumEmpresa,RazonSocial") whose name holds the typed text.
function BuscarEmpresaAjax(caja, lista) {
    if (caja.value.length < 2) return;
    centro.WSBusquedas.BuscarEmpresa(caja.value, 10, function (empresas) {
        var l = document.getElementById(lista);
        l.innerHTML = '';
        if (empresas == null) return;
        for (var i = 0; i < empresas.length; i++) {
            var o = document.createElement('option');
            o.value = empresas[i];
            l.appendChild(o);
        }
    });
}
</script>
