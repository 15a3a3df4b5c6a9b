Namespace ASP
    ''' <summary>
    ''' The company search user control (~/controles/busquedaajax.ascx): a text box whose
    ''' suggestions come from WSBusquedas.BuscarEmpresa. Its pages only place it.
    ''' </summary>
    Public Class controles_busquedaajax_ascx
        Inherits System.Web.UI.UserControl
    End Class
End Namespace
