' Part 048: the list of manual sales to finish (finalizar_venta_manual) and the centre's answer to a
' station's request for a manual sale (autorizacion_venta_manual3), read back and finished by 012's pages.
<Collection("sitio")>
Public Class FinalizarVentaManualTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/operacion/ventascombustibles/finalizar_venta_manual.aspx"
    Private Const Autorizacion As String = "jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    ' A company with one pending sale (NumVentaPorAutorizar porAutorizar, kept clear of the requests
    ' the tests below make) of a new driver and vehicle.
    Private Function NuevaVentaPendiente(razon As String, porAutorizar As Integer, Optional codAut2 As String = "0") As Integer
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'FV') Select @@IDENTITY", razon)
        Dim cond = S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre) Values(@p0, 'PEDRO', 'PEDRITO') Select @@IDENTITY", emp)
        Dim vehi = S.Valor("Insert TVehiculos(NumEmpresa, Placas) Values(@p0, 'XYZ-9') Select @@IDENTITY", emp)
        Return CInt(S.Valor("Insert TVentasPendientes(NumVentaPorAutorizar, NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, CodAut2) Values(@p0, 4, 2, @p1, @p2, @p3, @p4) Select @@IDENTITY",
                            porAutorizar, emp, cond, vehi, codAut2))
    End Function

    <Fact>
    Public Sub ListaLasVentasPendientesYLlevaAFinalizar()
        Dim razon = "FINALIZA " & S.NuevoId()
        Dim num = NuevaVentaPendiente(razon, 999999)
        Dim sinAutorizar = NuevaVentaPendiente(razon, 0)
        Dim hecha = NuevaVentaPendiente(razon, 999999, "A1")
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        Assert.Matches("<td>" & num & "</td><td>4</td><td>" & razon & "</td><td>2</td><td>PEDRITO</td><td>XYZ-9</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & sinAutorizar & "</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & hecha & "</td>", b.Html)
        b.Publicar(Nothing, Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline).Groups(1).Value, evento:=True)
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/finalizar_venta_manual2.aspx?NumVentaPendiente=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarFiltraPorEmpresa()
        Dim razon = "BUSCA " & S.NuevoId()
        Dim num = NuevaVentaPendiente(razon, 999999)
        Dim otra = NuevaVentaPendiente("OTRA " & S.NuevoId(), 999999)
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", razon}}, "BtnBuscar")
        Assert.Matches("<tr>\s*<td>" & num & "</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & otra & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarSoloListaLasVentasPorFinalizar()
        Dim razon = "BUSCA " & S.NuevoId()
        Dim num = NuevaVentaPendiente(razon, 999999)
        Dim sinAutorizar = NuevaVentaPendiente(razon, 0)
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", razon}}, "BtnBuscar")
        Assert.Matches("<tr>\s*<td>" & num & "</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & sinAutorizar & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub SinPrivilegioVuelveAlMenu()
        Dim b = Sesion()
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Autorizacion)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' A credit company (balance saldo, limit credito) with a driver (1000 pesos) and a vehicle (30 litres).
    Private Function NuevaEmpresa(razon As String, saldo As Decimal, credito As Decimal) As Object
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, CreditoMaximo) Values(@p0, 'AV', 'AVM010101AAA', 1, @p1, @p2) Select @@IDENTITY", razon, saldo, credito)
        S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre, CreditoMax, UnidadDeSaldo) Values(@p0, 'JUAN PEREZ', 'JUANITO', 1000, 0)", emp)
        S.Valor("Insert TVehiculos(NumEmpresa, Descripcion, Placas, CreditoMax, UnidadDeSaldo) Values(@p0, 'TSURU', 'ABC-1', 30, 1)", emp)
        Return emp
    End Function

    Private Function NuevoProducto() As Object
        Return S.Valor("Insert TProductos(Codigo, Descripcion, Precio, Tipo) Values('AV', 'AUTORIZADO', 20, 1) Select @@IDENTITY")
    End Function

    Private Function NuevaEstacion() As Integer
        Dim es = 200000 + CInt(S.NuevoId("").Substring(0, 10))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'ES', 'ESTACION')", es)
        Return es
    End Function

    ' Clicks "Elegir" on the first row of a search grid.
    Private Shared Sub Elegir(b As Navegador, grid As String)
        b.Publicar(Nothing, Regex.Match(b.Html, "name=""(" & grid & "[^""]*)""[^>]*value=""Elegir""").Groups(1).Value)
    End Sub

    <Fact>
    Public Sub UnaSolicitudAutorizadaLaFinalizaLaEstacion()
        Dim razon = "AUTORIZA " & S.NuevoId()
        Dim emp = NuevaEmpresa(razon, -200, 5000)
        Dim prod = NuevoProducto()
        Dim es = NuevaEstacion()
        Dim estacion As New Navegador(S)
        estacion.Abrir("remotogas/ventasmanuales/autorizacion_venta_manual.aspx?Bandera=1&CNumEs=" & es & "&CSobreNombre=" & S.NuevoUsuario())
        estacion.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", razon}, {"CNombre", "JUAN"}, {"CDescripcion", "TSURU"},
                                                                 {"CNumPosCarga", "4"}, {"CSecDespacho", "3"}, {"CProducto", CStr(prod)}}, "BtnAceptar")
        Dim num = CStr(S.Valor("Select NumVentaPorAutorizar From TVentasPorAutorizar Where NumEs = @p0", es))

        Dim b = Sesion(13)
        b.Abrir("jalvero/operacion/ventascombustibles/autorizacion_venta_manual2.aspx")
        b.Publicar(Nothing, Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline).Groups(1).Value, evento:=True)
        b.Abrir(b.Redireccion)
        Assert.Equal("JUAN", b.Texto("LConductor"))
        Elegir(b, "DatosEmpresa")
        Elegir(b, "DatosConductor")
        Elegir(b, "DatosVehiculo")
        Assert.Equal(razon, b.Texto("LRazonSocial2"))
        Assert.Equal("JUANITO", b.Texto("LSobreNombre2"))
        Assert.Equal("ABC-1", b.Texto("LPlacas2"))
        ' Company 4800, driver 1000 pesos, vehicle 30 litres at 20.
        Assert.Equal("$600.00", b.Texto("LMontoAut"))
        b.Publicar(Nothing, "BtnAutorizar")
        Dim cod = b.Texto("LCodigoAut")
        Assert.Matches("^\d{5}$", cod)
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TVentasPorAutorizar Where NumVentaPorAutorizar = @p0", num)))

        ' The window opens in the station's browser, with its session.
        estacion.Abrir("remotogas/ventasmanuales/venta_autorizada.aspx?NumVentaPorAutorizar=" & num)
        Assert.Equal(cod, estacion.Texto("CodAut"))
        Assert.Equal("$600.00", estacion.Texto("MontoAut"))
        estacion.Abrir("remotogas/ventasmanuales/finalizar_venta_manual_remoto_real.aspx")
        estacion.Publicar(New Dictionary(Of String, String) From {{"CCodAut", cod}}, "BtnBuscar")
        estacion.Publicar(New Dictionary(Of String, String) From {{"CMonto", "100"}}, "BtnFinaliza")
        Assert.NotNull(S.Valor("Select NumMov From TMovs Where NumEs = @p0 and NumPosCarga = 4 and NumEmpresa = @p1 and Monto = 100 and Volumen = 5 " &
                               "and MontoAut = 600 and CodAut = @p2 and NumConductor > 0 and NumVehiculo > 0", es, emp, cod))
        Assert.Equal(-300D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", emp)))
    End Sub

    <Fact>
    Public Sub UnaSolicitudRechazadaLoDiceYSeBorra()
        Dim es = NuevaEstacion()
        Dim num = CStr(S.Valor("Insert TVentasPorAutorizar(NumEs, RazonSocial, Conductor, Vehiculo, NumPosCarga, SecDespacho, Producto) Values(@p0, 'RECHAZADA', 'JUAN', 'TSURU', 2, 2, 1) Select @@IDENTITY", es))
        Dim b = Sesion(13)
        b.Abrir(Autorizacion & "?NumVentaPorAutorizar=" & num & "&NumEs=" & es & "&RazonSocial=RECHAZADA&Conductor=JUAN&Vehiculo=TSURU&NumPosCarga=2&SecDespachoD=VEHICULO&SecDespacho=2&Producto=1&Precio=0")
        ' The company search comes first; Regresar leads to the sale's buttons.
        b.Publicar(Nothing, "BtnRegresarEmpresa")
        b.Publicar(Nothing, "BtnBorrar")
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual2.aspx", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TVentasPorAutorizar Where NumVentaPorAutorizar = @p0", num)))
        Dim popup As New Navegador(S)
        popup.Abrir("remotogas/ventasmanuales/autorizacion_venta_manual.aspx?Bandera=1&CNumEs=" & es & "&CSobreNombre=" & S.NuevoUsuario())
        popup.Abrir("remotogas/ventasmanuales/venta_autorizada.aspx?NumVentaPorAutorizar=" & num)
        Assert.Equal("Se Rechazo la Solicitud de Venta Manual", popup.Texto("CodAut"))
        Assert.Equal("RECHAZADA", popup.Texto("LRazonSocial"))
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TVentasPendientes Where NumVentaPorAutorizar = @p0", num)))
    End Sub

    <Fact>
    Public Sub UnaVentaNuevaSeAutorizaSinSolicitud()
        Dim razon = "NUEVA " & S.NuevoId()
        Dim emp = NuevaEmpresa(razon, 100, 50)
        Dim prod = NuevoProducto()
        Dim es = NuevaEstacion()
        Dim b = Sesion(13)
        b.Abrir(Autorizacion)
        b.Publicar(New Dictionary(Of String, String) From {{"DSecDespacho", "2"}}, "DSecDespacho", evento:=True)
        b.Publicar(Nothing, "BtnCambiarEmpresa")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaEmpresa", razon}}, "BtnBuscarEmpresa")
        Elegir(b, "DatosEmpresa")
        ' Vehicle only: no driver is asked for.
        Assert.Null(b.Texto("PanelConductores"))
        ' The product changes before the vehicle is chosen.
        b.Publicar(Nothing, "BtnRegresarVehiculo")
        b.Publicar(New Dictionary(Of String, String) From {{"DProducto", CStr(prod)}}, "DProducto", evento:=True)
        Assert.Null(b.Redireccion)
        b.Publicar(Nothing, "BtnCambiarVehiculo")
        Elegir(b, "DatosVehiculo")
        Assert.Null(b.Texto("Conductor"))
        ' Balance 100 plus limit 50, under the vehicle's 30 litres at 20.
        Assert.Equal("$150.00", b.Texto("LMontoAut"))
        b.Publicar(New Dictionary(Of String, String) From {{"DNumEs", CStr(es)}, {"CNumPosCarga", "5"}}, "BtnAutorizar")
        Assert.NotNull(S.Valor("Select NumVentaPendiente From TVentasPendientes Where NumVentaPorAutorizar = 0 and NumEs = @p0 and NumPosCarga = 5 and SecDespacho = 2 " &
                               "and NumEmpresa = @p1 and RazonSocial = @p2 and NumConductor = 0 and NumVehiculo > 0 and MontoAut = 150 and CodAut = @p3 and CodAut2 = '0'",
                               es, emp, razon, b.Texto("LCodigoAut")))
        b.Publicar(Nothing, "BtnCancela")
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual2.aspx", b.Redireccion)
    End Sub
End Class
