' 025: products (jalvero/administracion/productos): list and search, add, show, modify and delete.
<Collection("sitio")>
Public Class ProductosTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/administracion/productos/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar() As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 69))
    End Function

    Private Function NuevoProducto(descripcion As String, tipo As Integer) As Integer
        Return CInt(S.Valor("Insert TProductos(Codigo, Descripcion, Precio, PrecioFact, Tipo, Disponibles, FolioVales) Values(@p0, @p1, 10, 11, @p2, 5, 0) Select @@IDENTITY",
                            Left(S.NuevoId(), 10), descripcion, tipo))
    End Function

    <Fact>
    Public Sub ListarBuscaYAbreElProducto()
        Dim clave = S.NuevoId()
        Dim uno = NuevoProducto("ACEITE " & clave, 0), otro = NuevoProducto("ANTICONGELANTE", 0)
        Dim b = Entrar()
        b.Abrir(Carpeta & "listar_productos.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda3", clave}}, "BtnBuscarProducto")
        Assert.Contains("ACEITE " & clave, b.Html)
        Assert.DoesNotContain("ANTICONGELANTE", b.Html)
        ' The search stays in the session: the page brings it back when opened again.
        b.Abrir(Carpeta & "listar_productos.aspx")
        Assert.Matches("id=""CBusqueda3""[^>]*value=""" & clave & """|value=""" & clave & """[^>]*id=""CBusqueda3""", b.Html)
        Dim fila = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosProducto[^&]*)&#39;")
        b.Publicar(Nothing, fila.Groups(1).Value, evento:=True)
        Assert.Contains("manejo_productos.aspx?Producto=" & uno & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub AltaGuardaElValeConSuFolioYLaBitacora()
        Dim descripcion = "VALE " & S.NuevoId()
        Dim b = Entrar()
        b.Abrir(Carpeta & "alta_producto.aspx")
        Assert.DoesNotContain("id=""CFolioVales""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipo", "2"}}, "CTipo", evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodigo", "V1"}, {"CDescripcion", descripcion}, {"CPrecio", "10.5"},
                   {"CPrecioFact", "11"}, {"CDisponibles", "100"}, {"CFolioVales", "500"}}, "BtnAceptar")
        Assert.Equal("/centro/jalvero/administracion/productos/listar_productos.aspx", b.Redireccion)
        Dim producto = S.Valor("Select Producto From TProductos Where Descripcion = @p0 and Tipo = 2 and FolioVales = 500 and Precio = 10.5 and Disponibles = 100", descripcion)
        Assert.NotNull(producto)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumProducto = @p0 and Descripcion = @p1", producto, "Alta de Producto: " & descripcion)))
    End Sub

    <Fact>
    Public Sub AltaSinFolioVisibleGuardaFolioCero()
        Dim descripcion = "FILTRO " & S.NuevoId()
        Dim b = Entrar()
        b.Abrir(Carpeta & "alta_producto.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CCodigo", "F1"}, {"CDescripcion", descripcion}, {"CPrecio", "1"},
                   {"CPrecioFact", "1"}, {"CDisponibles", "1"}, {"CFolioVales", "77"}}, "BtnAceptar")
        Assert.Equal(0, CInt(S.Valor("Select FolioVales From TProductos Where Descripcion = @p0 and Tipo = 0", descripcion)))
    End Sub

    <Fact>
    Public Sub ManejoModificaYGuarda()
        Dim producto = NuevoProducto("BUJIA " & S.NuevoId(), 0)
        Dim b = Entrar()
        Dim pagina = Carpeta & "manejo_productos.aspx?Producto=" & producto
        b.Abrir(pagina)
        Assert.Equal("Productos", b.Texto("LTipo"))
        b.Publicar(Nothing, "BtnModificar")
        b.Publicar(New Dictionary(Of String, String) From {{"CDescripcion", "BUJIA NUEVA"}, {"CPrecio", "12.25"}}, "BtnGuardar")
        Assert.Contains("listar_productos.aspx?idenvalidar=", b.Redireccion)
        Assert.Equal(12.25D, CDec(S.Valor("Select Precio From TProductos Where Producto = @p0 and Descripcion = 'BUJIA NUEVA'", producto)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumProducto = @p0 and Descripcion = 'Modif de Producto: BUJIA NUEVA'", producto)))
    End Sub

    <Fact>
    Public Sub ManejoEliminaTrasConfirmar()
        Dim descripcion = "BANDA " & S.NuevoId()
        Dim producto = NuevoProducto(descripcion, 0)
        Dim b = Entrar()
        b.Abrir(Carpeta & "manejo_productos.aspx?Producto=" & producto)
        b.Publicar(Nothing, "BtnEliminar")
        Assert.Contains("confirm(""Seguro que quiere Eliminar el Producto " & descripcion & "?"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TProductos Where Producto = @p0", producto)))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("listar_productos.aspx?idenvalidar=", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TProductos Where Producto = @p0", producto)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumProducto = @p0 and Descripcion = @p1", producto, "Elimino Producto: " & descripcion)))
    End Sub

    <Fact>
    Public Sub LosCombustiblesNoSeEliminanYSoloCambianPrecios()
        Dim b = Entrar()
        b.Abrir(Carpeta & "manejo_productos.aspx?Producto=2")
        Assert.Equal("Combustibles", b.Texto("LTipo"))
        Assert.DoesNotContain("BtnEliminar", b.Html)
        b.Publicar(Nothing, "BtnModificar")
        Assert.Contains("alert(""Este Producto es un Combustible, asi que solo podra Modificar sus Precios"")", b.Html)
        Assert.Matches("<input[^>]*readonly[^>]*id=""CCodigo""", b.Html)
        Assert.DoesNotContain("id=""CTipo""", b.Html)
    End Sub

    <Fact>
    Public Sub UnProductoQueNoExisteLlevaAlError171()
        Dim b = Entrar()
        b.Abrir(Carpeta & "manejo_productos.aspx?Producto=32000")
        Assert.Contains("err=171", b.Redireccion)
        Assert.Contains("Probablemente haya sido Borrado", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinLaOpcion69NoEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Carpeta & "alta_producto.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
