' 023: facturacion/cobrar1porciento/cobrar1porciento.aspx ("Facturar 1%", a C# ASP/ class). Its page class and handlers
' are in no part: the page shows its form and company search, and its buttons have no code behind them.
<Collection("sitio")>
Public Class CobrarUnoPorcientoTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub AbrirMuestraLaBusquedaDeEmpresas()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir("facturacion/cobrar1porciento/cobrar1porciento.aspx")
        Assert.Equal("Facturar 1%", b.Texto("Titulo").Trim())
        Assert.Contains("name=""CBusqueda""", b.Html)
        Assert.Contains("name=""BtnBuscar"" value=""Buscar""", b.Html)
    End Sub
End Class
