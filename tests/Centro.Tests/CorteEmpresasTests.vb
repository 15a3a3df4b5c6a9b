' 038: corte_empresas (its ASP class on centro.corte_empresas, which holds only the control fields: the
' page's handlers are lost) at /centro/facturacion/marcar_desmarcar/corte_empresas.aspx, which no link
' names. It draws the menu of the session's user and sets the session's electronic-invoicing switch
' from TConfiguracion 'CodigoProducto', which 008's credit-note series page obeys.
<Collection("sitio")>
Public Class CorteEmpresasTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/marcar_desmarcar/corte_empresas.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' The menu reads the user of the session, which the pages before it (here BD.aspx) have set.
    Private Function Abrir(ParamArray opciones() As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
        b.Abrir("BD.aspx")
        b.Abrir(Pagina)
        Return b
    End Function

    <Fact>
    Public Sub MuestraLaFormaYElMenuDeLasOpcionesDelUsuario()
        Dim b = Abrir(73)
        Assert.Equal(" Corte a Empresas de Credito", b.Texto("Titulo"))
        Assert.Matches("<input[^>]*id=""CFechaHasta""[^>]*onclick=""displayCalendar\(this\);""", b.Html)
        Assert.Contains("aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");", b.Html)
        Assert.Contains("aI(""showmenu=corteemp;text=Corte a Empresas de Credito;"");", b.Html)
        Assert.EndsWith("</BODY>" & vbCrLf & "</HTML>" & vbCrLf, b.Html)
    End Sub

    <Fact>
    Public Sub SinOpcionesDeFacturacionNoHayCorte()
        Dim b = Abrir(43)
        Assert.Contains("aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");", b.Html)
        Assert.DoesNotContain("showmenu=corteemp;", b.Html)
        Assert.DoesNotContain("Facturacion Automatica", b.Html)
    End Sub

    ' With no CodigoProducto row (a licence value, which ships nowhere) there is no electronic invoicing,
    ' and credit-note series can't be added.
    <Fact>
    Public Sub SinCodigoProductoNoHayFacturacionElectronica()
        Dim b = Abrir(73)
        b.Abrir("facturacion/series_notacredito/series_notacredito_configuracion.aspx")
        Assert.Matches("<input[^>]*name=""BtnAlta""[^>]*disabled", b.Html)
        Assert.Equal("NO TIENE CONFIGURADO USAR SERIES ELECTRONICAS, LAS NOTAS DE CREDITO SOLO PUEDEN SER ELECTRONICAS", b.Texto("lblMensaje"))
    End Sub
End Class
