' 012: RemotoGas manual sales under remotogas/ventasmanuales/, entered by a station user with
' ?Bandera=1&CNumEs&CSobreNombre (the user's key identifier): asking for an authorisation, its popup,
' the station's authorised sales, finishing one (FinalizaVentaManual) and its registration code.
<Collection("sitio")>
Public Class VentasManualesRemotoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "remotogas/ventasmanuales/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A new station and a browser whose session holds one of its users.
    Private Function Entrar(pagina As String, ByRef es As Integer) As Navegador
        es = 100000 + CInt(S.NuevoId("").Substring(0, 10))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'ES', 'ESTACION')", es)
        Dim b As New Navegador(S)
        b.Abrir(Carpeta & pagina & "?Bandera=1&CNumEs=" & es & "&CSobreNombre=" & S.NuevoUsuario())
        Return b
    End Function

    ' A sale the station authorised (CodAut) for a new company with a balance of 1000; gives back its CodAut.
    Private Function NuevaVenta(es As Integer, Optional codAut2 As String = "0", Optional porAutorizar As Integer = 0) As String
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, Saldo) Values('EMPRESA MANUAL', 'EM', 'EMA010101AAA', 1000) Select @@IDENTITY")
        Dim cod = S.NuevoId("").Substring(5, 5)
        S.Valor("Insert TVentasPendientes(NumVentaPorAutorizar, NumEs, NumPosCarga, FechaMov, Producto, Precio, MontoAut, SecDespacho, " &
                "RazonSocial, NumEmpresa, NumConductor, NumVehiculo, CodAut, CodAut2) Values(@p0, @p1, 3, @p2, 1, 20, 600, 2, 'EMPRESA MANUAL', @p3, 0, 0, @p4, @p5)",
                porAutorizar, es, New DateTime(2026, 12, 14, 10, 30, 0), empresa, cod, codAut2)
        Return cod
    End Function

    Private Function Venta(cod As String) As Object
        Return S.Valor("Select NumVentaPendiente From TVentasPendientes Where CodAut = @p0", cod)
    End Function

    Private Shared Function Fila(b As Navegador, grid As String) As String
        Return Regex.Match(b.Html, "__doPostBack\(&#39;(" & grid & "[^&]*)&#39;").Groups(1).Value
    End Function

    <Fact>
    Public Sub PideAutorizacionYAbreSuVentana()
        Dim es As Integer
        Dim b = Entrar("autorizacion_venta_manual.aspx", es)
        Assert.Matches("<option selected=""selected"" value=""2"">VEHICULO</option>", b.Html)
        Assert.Contains(">DIESEL</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", "LA EMPRESA"}, {"CNombre", "JUAN"}, {"CDescripcion", "TSURU"},
                                                           {"CNumPosCarga", "4"}, {"CProducto", "3"}}, "BtnAceptar")
        Dim num = S.Valor("Select NumVentaPorAutorizar From TVentasPorAutorizar Where NumEs=@p0 and RazonSocial='LA EMPRESA' and Conductor='JUAN' " &
                          "and Vehiculo='TSURU' and NumPosCarga=4 and SecDespacho=2 and Producto=3", es)
        Assert.Contains("window.open('venta_autorizada.aspx?NumVentaPorAutorizar=" & num & "&RazonSocial=LA+EMPRESA&Nombre=JUAN&Descripcion=TSURU&NumPosCarga=4'", b.Html)
        Assert.Contains("name=""CNombre"" id=""CNombre"" />", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim es As Integer
        Dim b = Entrar("autorizacion_venta_manual.aspx", es)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/remotogas/selvoto_remotogas.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub LaVentanaEsperaHastaQueLaEstacionAutoriza()
        Dim es As Integer
        ' The window opens in the station's browser, with its session.
        Dim b = Entrar("autorizacion_venta_manual.aspx", es)
        Dim num = S.Valor("Insert TVentasPorAutorizar(NumEs, RazonSocial, NumPosCarga) Values(@p0, 'EMPRESA MANUAL', 3) Select @@IDENTITY", es)
        Dim url = Carpeta & "venta_autorizada.aspx?NumVentaPorAutorizar=" & num & "&RazonSocial=EMPRESA&Nombre=JUAN&Descripcion=TSURU&NumPosCarga=3"
        b.Abrir(url)
        Assert.Contains("setTimeout('refrescar()',1000)", b.Html)
        Assert.Equal("Espere", b.Texto("CodAut"))
        Dim cod = NuevaVenta(es, porAutorizar:=num)
        b.Abrir(url)
        Assert.DoesNotContain("setTimeout", b.Html)
        Assert.Equal(cod, b.Texto("CodAut"))
        Assert.Equal("$600.00", b.Texto("MontoAut"))
        Assert.Equal("EMPRESA MANUAL", b.Texto("LRazonSocial"))
        Assert.Equal("JUAN", b.Texto("LNombre"))
        Assert.Equal("TSURU", b.Texto("LDescripcion"))
    End Sub

    <Fact>
    Public Sub UnaSolicitudRechazadaSeBorra()
        Dim es As Integer
        Dim b = Entrar("autorizacion_venta_manual.aspx", es)
        Dim cod = NuevaVenta(es, porAutorizar:=-es)
        S.Valor("Update TVentasPendientes Set CodAut = '-1' Where CodAut = @p0", cod)
        b.Abrir(Carpeta & "venta_autorizada.aspx?NumVentaPorAutorizar=" & -es)
        Assert.Equal("Se Rechazo la Solicitud de Venta Manual", b.Texto("CodAut"))
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TVentasPendientes Where NumEs = @p0", es)))
    End Sub

    <Fact>
    Public Sub LaVentanaSoloMuestraLasVentasDeLaEstacion()
        Dim es, otra As Integer
        Entrar("autorizacion_venta_manual.aspx", es)
        Dim b = Entrar("autorizacion_venta_manual.aspx", otra)
        Dim cod = NuevaVenta(es, porAutorizar:=-es)
        b.Abrir(Carpeta & "venta_autorizada.aspx?NumVentaPorAutorizar=" & -es)
        Assert.Equal("Espere", b.Texto("CodAut"))
        S.Valor("Update TVentasPendientes Set CodAut = '-1' Where CodAut = @p0", cod)
        b.Abrir(Carpeta & "venta_autorizada.aspx?NumVentaPorAutorizar=" & -es)
        Assert.Equal(1, CInt(S.Valor("Select count(*) From TVentasPendientes Where NumEs = @p0", es)))
        Dim sinSesion As New Navegador(S)
        sinSesion.Abrir(Carpeta & "venta_autorizada.aspx?NumVentaPorAutorizar=" & -es)
        Assert.Equal("Espere", sinSesion.Texto("CodAut"))
        Assert.Equal(1, CInt(S.Valor("Select count(*) From TVentasPendientes Where NumEs = @p0", es)))
    End Sub

    <Fact>
    Public Sub ListaLasVentasAutorizadasDeLaEstacion()
        Dim es, otra As Integer
        Dim b = Entrar("listar_ventas_autorizadas.aspx", es)
        Entrar("listar_ventas_autorizadas.aspx", otra)
        NuevaVenta(es, porAutorizar:=-es)
        NuevaVenta(otra)
        b.Publicar(Nothing, "BtnActualizar")
        Assert.Equal(1, Regex.Matches(b.Html, "<td>EMPRESA MANUAL</td>").Count)
        b.Publicar(Nothing, Fila(b, "DatosVenta"), evento:=True)
        Assert.Contains("window.open('venta_autorizada.aspx?NumVentaPorAutorizar=" & -es & "&RazonSocial=EMPRESA+MANUAL&NumPosCarga=3'", b.Html)
    End Sub

    <Fact>
    Public Sub FinalizaUnaVentaAutorizada()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        Dim cod = NuevaVenta(es)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", cod}}, "BtnBuscar")
        Assert.Equal("EMPRESA MANUAL", b.Texto("LRazonSocial"))
        Assert.Equal("VEHICULO", b.Texto("LSecDespacho"))
        Assert.Equal("MAGNA", b.Texto("LProducto"))
        Assert.Equal("14/12/2026 10:30", b.Texto("LFechaMov"))
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "100"}}, "BtnFinaliza")
        Assert.Null(b.Texto("PanelDatos"))
        Dim mov = S.Valor("Select NumMov From TMovs Where NumEs=@p0 and NumPosCarga=3 and TipoMov=4 and Monto=100 and Volumen=5 and Precio=20 " &
                          "and MontoAut=600 and SaldoAnt=1000 and Saldo=900 and CodAut=@p1", es, cod)
        Assert.NotNull(mov)
        Dim empresa = S.Valor("Select NumEmpresa From TVentasPendientes Where CodAut=@p0", cod)
        Assert.Equal(900D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", empresa)))
        Assert.Equal(100D, CDec(S.Valor("Select Monto From TVentasPendientes Where CodAut=@p0", cod)))
        Dim centro = CInt(S.Valor("Select Top 1 NumCentro From TCentrosSelvoto")).ToString("000")
        Dim cadena = (CLng(es.ToString() & centro & "03012") * 5).ToString() & "202612141030" & "20.0000" & "600.0000" & "00000100" & cod & CInt(mov).ToString("0000000")
        Assert.Equal(cadena, CStr(S.Valor("Select CodAut2 From TVentasPendientes Where CodAut=@p0", cod)))
    End Sub

    <Fact>
    Public Sub NoSeFinalizaDosVeces()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        Dim cod = NuevaVenta(es, codAut2:="123")
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", cod}}, "BtnBuscar")
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "100"}}, "BtnFinaliza")
        Assert.Equal("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto_real.aspx?mensaje=1", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TMovs Where NumEs=@p0", es)))
    End Sub

    <Fact>
    Public Sub ElCodigoDebeSerElDeLaVentaMostrada()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        Dim cod = NuevaVenta(es)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", cod}}, "BtnBuscar")
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", "0"}, {"CMonto", "100"}}, "BtnFinaliza")
        Assert.Contains("err=1308", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TMovs Where NumEs=@p0", es)))
    End Sub

    <Fact>
    Public Sub UnCodigoSinVentaLoAvisa()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", "0"}}, "BtnBuscar")
        Assert.Contains("No existe una venta con ese Codigo de Autorizacion", b.Texto("PanelNo"))
        Assert.Null(b.Texto("PanelDatos"))
    End Sub

    <Fact>
    Public Sub UnCodigoSinVentaTrasOtraBusquedaNoMuestraLaAnterior()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        Dim cod = NuevaVenta(es)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", cod}}, "BtnBuscar")
        Assert.Equal("EMPRESA MANUAL", b.Texto("LRazonSocial"))
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", "0"}}, "BtnBuscar")
        Assert.Contains("No existe una venta con ese Codigo de Autorizacion", b.Texto("PanelNo"))
        Assert.Null(b.Texto("PanelDatos"))
    End Sub

    <Fact>
    Public Sub UnCodigoConLetrasNoBuscaNiFalla()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto_real.aspx", es)
        b.Publicar(New Dictionary(Of String, String) From {{"CCodAut", "12A"}}, "BtnBuscar")
        Assert.Null(b.Redireccion)
        Assert.Contains("name=""BtnBuscar""", b.Html)
        Assert.Null(b.Texto("PanelDatos"))
    End Sub

    <Fact>
    Public Sub ListaYBuscaLasVentasFinalizadas()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto.aspx", es)
        NuevaVenta(es, codAut2:="123")
        NuevaVenta(es)
        b.Abrir(Carpeta & "finalizar_venta_manual_remoto.aspx")
        Assert.Equal(1, Regex.Matches(b.Html, "<td>EMPRESA MANUAL</td>").Count)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "OTRA"}}, "BtnBuscar")
        Assert.Equal(0, Regex.Matches(b.Html, "<td>EMPRESA MANUAL</td>").Count)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "MANUAL"}}, "BtnBuscar")
        Assert.Equal(1, Regex.Matches(b.Html, "<td>EMPRESA MANUAL</td>").Count)
        b.Publicar(Nothing, Fila(b, "DatosVentasPendientes"), evento:=True)
        Dim num = S.Valor("Select NumVentaPendiente From TVentasPendientes Where NumEs=@p0 and CodAut2='123'", es)
        Assert.Equal("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto2.aspx?NumVentaPendiente=" & CStr(num), b.Redireccion)
    End Sub

    <Fact>
    Public Sub MuestraElCodigoDeRegistroYLaDaPorFinalizada()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto2.aspx", es)
        Dim cod = NuevaVenta(es, codAut2:="1234")
        b.Abrir(Carpeta & "finalizar_venta_manual_remoto2.aspx?NumVentaPendiente=" & Venta(cod))
        ' "1234": character codes 49+50+51+52 = 202, plus 20419.
        Assert.Equal("123420621", b.Texto("LCodAut2"))
        Assert.Equal("$0.00", b.Texto("LMonto"))
        Assert.Equal("EMPRESA MANUAL", b.Texto("LRazonSocial"))
        b.Publicar(Nothing, "BtnRegresar")
        Assert.Contains("confirm(""Seguro de Considerar la Venta Finalizada, una vez finalizada no podras obtener el Codigo de Registro"")", b.Html)
        Assert.NotNull(Venta(cod))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto.aspx", b.Redireccion)
        Assert.Null(Venta(cod))
    End Sub

    <Fact>
    Public Sub OtraEstacionNoVeNiDaPorFinalizadaLaVenta()
        Dim es, otra As Integer
        Entrar("finalizar_venta_manual_remoto2.aspx", es)
        Dim b = Entrar("finalizar_venta_manual_remoto2.aspx", otra)
        Dim cod = NuevaVenta(es, codAut2:="1234")
        b.Abrir(Carpeta & "finalizar_venta_manual_remoto2.aspx?NumVentaPendiente=" & Venta(cod))
        Assert.Equal("", b.Texto("LCodAut2"))
        Assert.Equal("", b.Texto("LRazonSocial"))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.NotNull(Venta(cod))
    End Sub

    <Fact>
    Public Sub UnBorradoFallidoNoLaDaPorFinalizada()
        Dim es As Integer
        Dim b = Entrar("finalizar_venta_manual_remoto2.aspx", es)
        ' A key the column refuses: the Delete fails. (Its err=-1 redirect carries the error text, which Mono's SqlClient gives on two lines: Redirect refuses it.)
        b.Abrir(Carpeta & "finalizar_venta_manual_remoto2.aspx?NumVentaPendiente=X")
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.NotEqual("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnUsuarioDesconocidoNoVeNada()
        Dim es As Integer
        Entrar("listar_ventas_autorizadas.aspx", es)
        NuevaVenta(es)
        Dim b As New Navegador(S)
        b.Abrir(Carpeta & "listar_ventas_autorizadas.aspx?Bandera=1&CNumEs=" & es & "&CSobreNombre=NADIE")
        Assert.Equal("", b.Texto("LUsuario"))
        Assert.DoesNotContain("EMPRESA MANUAL", b.Html)
    End Sub
End Class
