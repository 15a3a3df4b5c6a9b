' Part 060: Reporte_Rapido_Remoto, a company's statement for a date range (NumEmpresa, FechaInicial,
' FechaFinal in the query string, dd/MM/yyyy), with no sign-in.
<Collection("sitio")>
Public Class ReporteRapidoRemotoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "remoto/reportesremoto/Reporte_Rapido_Remoto.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEmpresa(nombre As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values(@p0, 'ERR', 'ERR010101AAA') Select @@IDENTITY", nombre))
    End Function

    Private Sub NuevoMov(empresa As Integer, tipo As Integer, fecha As String, descripcion As String, monto As Decimal, saldoAnt As Decimal,
                         Optional conductor As Integer = 0, Optional vehiculo As Integer = 0, Optional producto As Integer = 0, Optional serie As Integer = 0, Optional factura As Integer = 0)
        S.Valor("Insert TMovs(TipoMov, Fecha, Descripcion, Volumen, Monto, SaldoAnt, Saldo, NumEmpresa, NumConductor, NumVehiculo, Producto, NumSerie, NumFactura) " &
                "Values(@p0, @p1, @p2, 10, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                tipo, Date.ParseExact(fecha, "dd/MM/yyyy HH:mm", Nothing), descripcion, monto, saldoAnt,
                If(tipo = 0 OrElse tipo = 7 OrElse tipo = 11, saldoAnt + monto, saldoAnt - monto), empresa, conductor, vehiculo, producto, serie, factura)
    End Sub

    Private Function Abrir(empresa As Integer) As Navegador
        Dim b As New Navegador(S)
        b.Abrir(Pagina & "?NumEmpresa=" & empresa & "&FechaInicial=01/03/2024&FechaFinal=31/03/2024")
        Return b
    End Function

    ' The rows of the movements grid after its header, cells separated by "|".
    Private Shared Function Filas(b As Navegador) As String()
        Dim grid = b.Html.Substring(b.Html.IndexOf("id=""DatosMovimientos"""))
        Return Regex.Matches(grid, "<tr>\s*<td>(.*?)</tr>", RegexOptions.Singleline).Skip(1).Select(
            Function(m) Regex.Replace(Regex.Replace(m.Groups(1).Value, "(\s*<[^>]*>\s*)+", "|"), "\s+", " ")).ToArray()
    End Function

    <Fact>
    Public Sub EstadoDeCuentaDelPeriodo()
        Dim nombre = "RAPIDA " & S.NuevoId()
        Dim empresa = NuevaEmpresa(nombre)
        Dim conductor = CInt(S.Valor("Insert TConductores(NumEmpresa, SobreNombre) Values(@p0, 'JUANITO') Select @@IDENTITY", empresa))
        Dim vehiculo = CInt(S.Valor("Insert TVehiculos(NumEmpresa, Placas) Values(@p0, 'ABC123') Select @@IDENTITY", empresa))
        Dim serie = CInt(S.Valor("Insert TSeriesFact(Descripcion) Values('SR') Select @@IDENTITY"))
        NuevoMov(empresa, 0, "28/02/2024 10:00", "ANTES", 500, 0)
        NuevoMov(empresa, 0, "01/03/2024 10:00", "ABONO", 1000, 500)
        NuevoMov(empresa, 3, "05/03/2024 12:30", "VENTA", 300, 1500, conductor, vehiculo, 1, serie, 15)
        NuevoMov(empresa, 1, "07/03/2024 09:00", "CARGO", 50, 1200)
        NuevoMov(empresa, 3, "02/04/2024 09:00", "DESPUES", 70, 1150)
        Dim b = Abrir(empresa)
        Assert.Equal(nombre, b.Texto("LRazonSocial"))
        Assert.Equal("ERR010101AAA", b.Texto("LRFC"))
        Assert.Equal("01/03/2024 00:00 a 31/03/2024 00:00", b.Texto("LPeriodo"))
        Assert.Equal({"500.0000", "1000.0000", "50.0000", "300.0000", "$350.00", "$650.00", "1150.0000"},
                     {b.Texto("LSaldoInicial"), b.Texto("LAbonos"), b.Texto("LCargos"), b.Texto("LVentas"), b.Texto("LConsumos"), b.Texto("LMovimientos"), b.Texto("LSaldoFinal")})
        Dim lineas = Filas(b)
        Assert.Equal(3, lineas.Length)
        Assert.Contains("|VENTA|10|300.0000|1200.0000|JUANITO|ABC123|VE|SR 15|MA", lineas(1))
        Assert.Contains("|CARGO|", lineas(2))
    End Sub

    <Fact>
    Public Sub SoloCuentanLosTiposDelEstadoDeSuEmpresa()
        Dim empresa = NuevaEmpresa("TIPOS " & S.NuevoId()), otra = NuevaEmpresa("OTRA " & S.NuevoId())
        NuevoMov(empresa, 7, "02/03/2024 08:00", "PAGO FACTURA", 100, 0)
        NuevoMov(empresa, 11, "03/03/2024 08:00", "PAGO CREDITO", 20, 100)
        NuevoMov(empresa, 8, "04/03/2024 08:00", "CARGO FACTURA", 5, 120)
        NuevoMov(empresa, 12, "05/03/2024 08:00", "CARGO CREDITO", 3, 115)
        NuevoMov(empresa, 5, "06/03/2024 08:00", "OTRO TIPO", 999, 112)
        NuevoMov(otra, 3, "06/03/2024 08:00", "DE OTRA", 888, 0)
        Dim b = Abrir(empresa)
        Assert.Equal({"120.0000", "8.0000", "0.0000", "112.0000"}, {b.Texto("LAbonos"), b.Texto("LCargos"), b.Texto("LVentas"), b.Texto("LSaldoFinal")})
        Assert.Equal(4, Filas(b).Length)
        Assert.DoesNotContain("OTRO TIPO", b.Html)
        Assert.DoesNotContain("DE OTRA", b.Html)
    End Sub

    ' A period without movements: the totals are zero and the balances stay blank.
    <Fact>
    Public Sub PeriodoSinMovimientosDaTotalesEnCero()
        Dim empresa = NuevaEmpresa("VACIA " & S.NuevoId())
        NuevoMov(empresa, 0, "28/02/2024 10:00", "ANTES", 500, 0)
        Dim b = Abrir(empresa)
        Assert.Equal({"", "0.0000", "0.0000", "0.0000", "$0.00", "$0.00", ""},
                     {b.Texto("LSaldoInicial"), b.Texto("LAbonos"), b.Texto("LCargos"), b.Texto("LVentas"), b.Texto("LConsumos"), b.Texto("LMovimientos"), b.Texto("LSaldoFinal")})
    End Sub

    <Fact>
    Public Sub EmpresaInexistenteVaALaPaginaDeError()
        Dim b As New Navegador(S)
        b.Abrir(Pagina & "?NumEmpresa=-5&FechaInicial=01/03/2024&FechaFinal=31/03/2024")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=160&", b.Redireccion)
    End Sub
End Class
