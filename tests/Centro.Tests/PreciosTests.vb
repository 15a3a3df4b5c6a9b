' 071: precios.aspx, the price list of the products.
<Collection("sitio")>
Public Class PreciosTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub LaListaMuestraAlUsuarioYLosPreciosPorTipoYDescripcion()
        Dim p = "P" & S.NuevoId("")
        S.Valor("Insert TProductos(Descripcion, Precio, Tipo) Values(@p0, 30, 0), (@p1, 20, 0), (@p2, 10, 1)", p & "B", p & "A", p & "C")
        Dim id = S.NuevoUsuario(91)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), id)
        b.Abrir("precios.aspx")
        Assert.Equal("U" & id, b.Texto("LUsuario"))
        Assert.Matches(p & "C</td><td>10\.0000</td>.*" & p & "A</td><td>20\.0000</td>.*" & p & "B</td><td>30\.0000</td>", Regex.Replace(b.Html, "\s", ""))
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir("precios.aspx")
        b.Publicar(Nothing, "BtnCancelar")
        Assert.EndsWith("/centro/selvoto.asp", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinUsuarioIdentificadoNoMuestraLaLista()
        Dim b As New Navegador(S)
        b.Abrir("precios.aspx")
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
