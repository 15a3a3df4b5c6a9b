' 046: the companies list of options 11-15 (listar_empresas) and the payment/charge to a company
' (abono_cargo_empresa).
<Collection("sitio")>
Public Class EmpresasTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, tipo As Integer, Optional saldo As Decimal = 0) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, CreditoMaximo) Values(@p0, 'S', 'R', @p1, @p2, 5000) Select @@IDENTITY", nombre, tipo, saldo))
    End Function

    ' A signed-in session on the list of that option, searched for the text.
    Private Function Lista(opcion As Integer, busqueda As String, Optional esporadicos As Boolean = False) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion))
        b.Abrir("empresas/listar_empresas.aspx?opcion=" & opcion)
        Dim campos As New Dictionary(Of String, String) From {{"CBusqueda", busqueda}}
        If esporadicos Then campos("Esporadicos") = "on"
        b.Publicar(campos, "BtnBuscar")
        Return b
    End Function

    ' The postback target of a row's command (ctl00 Movimientos, ctl01 Seleccionar), "" when it has none.
    Private Shared Function Comando(b As Navegador, num As Integer, control As String) As String
        Dim fila = Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Match(fila, "__doPostBack\(&#39;(DatosEmpresa\$ctl\d+\$" & control & ")&#39;").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirLaListaUsaLaUltimaBusquedaYLosTiposDeLaOpcion()
        Dim clave = S.NuevoId()
        Dim credito = Empresa("CREDITO " & clave, 1), contado = Empresa("CONTADO " & clave, 0)
        Dim b = Lista(13, clave)
        b.Abrir("empresas/listar_empresas.aspx?opcion=13")
        Assert.Equal("Selección de Empresas para Cargo/Abono", b.Texto("Titulo"))
        Assert.Contains("value=""" & clave & """", b.Html)
        Assert.Matches("<td>" & credito & "</td><td>1</td><td>CR</td><td>CREDITO " & clave & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & contado & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarMuestraLasEsporadicasSoloSiSePiden()
        Dim clave = S.NuevoId()
        Dim esporadica = Empresa("ESPORADICA " & clave, 3)
        Dim b = Lista(15, clave)
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}, {"Esporadicos", "on"}}, "BtnBuscar")
        Assert.Contains("<td>" & esporadica & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub AltaLlevaAlAltaDeEmpresa()
        Dim b = Lista(12, "x")
        b.Publicar(Nothing, "BtnAlta")
        Assert.StartsWith("/centro/empresas/alta_empresa.aspx?idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BajaPreguntaYBorraLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa("BAJA " & clave, 1)
        Dim b = Lista(11, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.Contains("confirm(""La eliminación de este registro", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = @p1", num, "Baja de Empresa: BAJA " & clave)))
    End Sub

    <Fact>
    Public Sub BajaNoSeOfreceConVehiculosSaldoOMovimientosRecientes()
        Dim clave = S.NuevoId()
        Dim libre = Empresa("A " & clave, 1), conVehiculo = Empresa("B " & clave, 1)
        Dim conSaldo = Empresa("C " & clave, 1, 10), reciente = Empresa("D " & clave, 1)
        S.Valor("Insert TVehiculos(NumEmpresa, Descripcion) Values(@p0, 'CAMION')", conVehiculo)
        S.Valor("Update TEmpresas Set FechaUltAbono = GETDATE() Where NumEmpresa = @p0", reciente)
        Dim b = Lista(11, clave)
        Assert.NotEqual("", Comando(b, libre, "ctl01"))
        Assert.Equal("", Comando(b, conVehiculo, "ctl01"))
        Assert.Equal("", Comando(b, conSaldo, "ctl01"))
        Assert.Equal("", Comando(b, reciente, "ctl01"))
    End Sub

    <Fact>
    Public Sub SuspenderYActivarLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa("SUSP " & clave, 1)
        Dim b = Lista(14, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Suspender a SUSP " & clave & """)", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Empresa Suspendida"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TEmpresas Where NumEmpresa = @p0", num)))
        Assert.Matches("<tr style=""[^""]*background-color:Red;[^""]*"">\s*<td>" & num & "</td>", b.Html)
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Activar a SUSP " & clave & """)", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Empresa Activada"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select EstadoOper From TEmpresas Where NumEmpresa = @p0", num)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion in (@p1, @p2)", num, "Susp de Empresa: SUSP " & clave, "Activar Empresa: SUSP " & clave)))
    End Sub

    <Theory>
    <InlineData(15, "consulta_empresa")>
    <InlineData(12, "modifica_empresa")>
    <InlineData(13, "abono_cargo_empresa")>
    Public Sub SeleccionarLlevaALaPaginaDeLaOpcion(opcion As Integer, pagina As String)
        Dim clave = S.NuevoId()
        Dim num = Empresa("SEL " & clave, 1)
        Dim b = Lista(opcion, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.StartsWith("/centro/empresas/" & pagina & ".aspx?NumEmpresa=" & num & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub MovimientosLlevaAlReporteDeLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa("REP " & clave, 1)
        Dim b = Lista(15, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl00"), evento:=True)
        Assert.Equal("/centro/reportes/repempresas/reportes_empresa.aspx?RM=1&NumEmpresa=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim num = Empresa("SINOPCION", 1)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 15))
        b.Abrir("empresas/listar_empresas.aspx?opcion=11")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir("empresas/abono_cargo_empresa.aspx?NumEmpresa=" & num)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' The company's page after signing in with option 13.
    Private Function Movimiento(num As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 13))
        b.Abrir("empresas/abono_cargo_empresa.aspx?NumEmpresa=" & num)
        Return b
    End Function

    <Fact>
    Public Sub AbonoSubeElSaldoYAbreElComprobante()
        Dim num = Empresa("ABONO", 1, 100)
        Dim b = Movimiento(num)
        Assert.Equal("ABONO", b.Texto("CRazonSocial"))
        Assert.Equal("$100.00", b.Texto("CSaldo"))
        Assert.Equal("$5,000.00", b.Texto("CCreditoMaximo"))
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "250.50"}, {"CDescripcion", "PAGO"}, {"ChkImprimir", "on"}}, "BtnAceptar")
        Dim mov = CInt(S.Valor("Select Max(NumMov) From TMovs Where NumEmpresa = @p0 and TipoMov = 0 and Monto = 250.5 and SaldoAnt = 100 and Saldo = 350.5 and Descripcion = 'PAGO'", num))
        Assert.Contains("alert(""Se Completo la Transaccion de Abono a la Empresa: ABONO"")", b.Html)
        Assert.Contains("comprobante_cargo_abono.aspx?NumMov=" & mov & "'", b.Html)
        Assert.Equal("$350.50", b.Texto("CSaldo"))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0 and Saldo = 350.5 and FechaUltAbono Is Not Null", num)))
    End Sub

    <Fact>
    Public Sub CargoBajaElSaldo()
        Dim num = Empresa("CARGO", 2, 100)
        Dim b = Movimiento(num)
        b.Publicar(New Dictionary(Of String, String) From {{"TipoMovimiento", "1"}, {"CMonto", "40"}, {"CDescripcion", "CARGO"}}, "BtnAceptar")
        Assert.Contains("alert(""Se Completo la Transaccion de Cargo a la Empresa: CARGO"")", b.Html)
        Assert.DoesNotContain("window.open", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and TipoMov = 1 and Monto = 40 and SaldoAnt = 100 and Saldo = 60", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0 and Saldo = 60 and FechaUltCargo Is Not Null", num)))
    End Sub
End Class
