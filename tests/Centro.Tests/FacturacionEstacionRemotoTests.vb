' Part 045: a station's preview of a company's invoice (facturacion_estacion_remoto) under
' remotogas/facturaciongas/, entered by a station user with ?Bandera=1&CNumEs&CSobreNombre (the
' user's key identifier) and the company in NumEmpresa. It writes nothing: it lists the company's
' sales at the station, their totals and folios, and links to the quick report.
<Collection("sitio")>
Public Class FacturacionEstacionRemotoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "remotogas/facturaciongas/facturacion_estacion_remoto.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A station, a company last invoiced on 01/02/2020 08:30 with departments d1 and d2 authorised at
    ' the station and d3 not, and sales: MAGNA in d1 (232) and d2 (116), DIESEL in d1 (50), plus
    ' sales that stay out (another station, a payment, a sale before the range).
    Private Function Nueva() As (Es As Integer, Empresa As Integer, D1 As Integer, D2 As Integer, D3 As Integer, M1 As Integer, M2 As Integer, M3 As Integer)
        Dim es = 100000 + CInt(S.NuevoId("").Substring(0, 10))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'ES', 'ESTACION')", es)
        Dim empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, Direccion, Colonia, Ciudad, Estado, FechaUltFact) " &
                                   "Values('EMPRESA FE', 'EFE', 'EFE010101AAA', 'CALLE 1', 'CENTRO', 'MORELIA', 16, @p0) Select @@IDENTITY", New DateTime(2020, 2, 1, 8, 30, 0)))
        Dim d(2) As Integer
        For i = 0 To 2
            d(i) = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, @p1) Select @@IDENTITY", empresa, "DEPTO " & (i + 1)))
            If i < 2 Then S.Valor("Insert TEstacionesAut(NumEs, NumDepto) Values(@p0, @p1)", es, d(i))
        Next
        Dim mov = Function(numEs As Integer, tipo As Integer, dia As Integer, producto As Integer, depto As Integer, volumen As Double, precio As Decimal) _
            CInt(S.Valor("Insert TMovs(NumEs, TipoMov, FechaFact, Producto, Volumen, Precio, Monto, NumEmpresa, NumDepto) Values(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) Select @@IDENTITY",
                         numEs, tipo, New DateTime(2020, 2, dia, 10, 0, 0), producto, volumen, precio, CDec(volumen) * precio, empresa, depto))
        Dim m1 = mov(es, 3, 2, 1, d(0), 10, 23.2D)
        Dim m2 = mov(es, 3, 3, 1, d(1), 5, 23.2D)
        Dim m3 = mov(es, 3, 4, 3, d(0), 2, 25D)
        mov(es + 1, 3, 3, 1, d(0), 7, 23.2D)
        mov(es, 1, 3, 1, d(0), 7, 23.2D)
        S.Valor("Insert TMovs(NumEs, TipoMov, FechaFact, Producto, Volumen, Precio, Monto, NumEmpresa, NumDepto) Values(@p0, 3, @p1, 1, 1, 23.2, 23.2, @p2, @p3)",
                es, New DateTime(2020, 2, 1, 8, 0, 0), empresa, d(0))
        Return (es, empresa, d(0), d(1), d(2), m1, m2, m3)
    End Function

    Private Function Abrir(es As Integer, empresa As Integer, Optional usuario As String = Nothing) As Navegador
        Dim b As New Navegador(S)
        b.Abrir(Pagina & "?NumEmpresa=" & empresa & "&Bandera=1&CNumEs=" & es & "&CSobreNombre=" & If(usuario, S.NuevoUsuario()))
        Return b
    End Function

    Private Shared Function Rango() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"CFechaFinal", "28/02/2020"}, {"CHoraFinal", "2359"}}
    End Function

    <Fact>
    Public Sub AbreConLosDepartamentosDeLaEstacionYLaEmpresa()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        Assert.Contains("<option value=""" & e.D1 & """>DEPTO 1</option>", b.Html)
        Assert.Contains("<option value=""" & e.D2 & """>DEPTO 2</option>", b.Html)
        Assert.DoesNotContain("DEPTO 3", b.Html)
        Assert.Contains("<option value=""3"">DIESEL</option>", b.Html)
        Assert.Equal("EMPRESA FE", b.Texto("LRazonSocial"))
        Assert.Equal("CALLE 1 CENTRO, MORELIA MICHOACAN", b.Texto("LDireccion"))
        Assert.Contains("value=""16"" name=""CIVA""", b.Html)
        Assert.Contains("value=""01/02/2020"" />", b.Html)
        Assert.Contains("value=""0830""", b.Html)
    End Sub

    <Fact>
    Public Sub TodosLosDepartamentosYProductosDanLaVistaPrevia()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        Dim campos = Rango()
        campos("ChkDeptos") = "on"
        campos("ChkProductos") = "on"
        b.Publicar(campos, "BtnAceptar")
        Assert.Matches("<td>15\.00</td><td>MAGNA</td><td>[^<]*</td><td>348[.,]0*</td><td>\$300\.00</td>", b.Html)
        Assert.Matches("<td>2\.00</td><td>DIESEL</td><td>[^<]*</td><td>50[.,]0*</td><td>\$43\.10</td>", b.Html)
        Assert.Equal("$398.00", b.Texto("LTotal"))
        Assert.Equal("$343.10", b.Texto("LSubtotal"))
        Assert.Equal("$54.90", b.Texto("LIVA"))
        Assert.Equal(e.M1 & "," & e.M2 & "," & e.M3, b.Texto("CFoliosArea").Trim())
        Assert.Matches("href=""/centro/facturacion/factura_credito/reporte_rapido_factura.aspx\?valores=0&amp;FechaInicial=01/02/2020 08:30&amp;FechaFinal=28/02/2020 23:59" &
                       "&amp;ProductosSql=[\d,]+&amp;DeptosSql=" & e.D1 & "," & e.D2 & "&amp;EstacionesSql=" & e.Es & "&amp;NumEmpresa=" & e.Empresa & """", b.Html)
        b.Abrir(Net.WebUtility.HtmlDecode(Regex.Match(b.Html, "id=""LinkReporte"" href=""([^""]*)""").Groups(1).Value).Replace(" ", "%20"))
        Assert.Equal("398", CDbl(b.Texto("LTVentas")).ToString())
        Assert.Contains("<td>" & e.M1 & "</td>", b.Html)

        ' With an IVA of 8 the amounts without it are divided by 1.08.
        Dim centro = S.Valor("Select Top 1 NumCentro From TCentrosSelvoto Where NumCentro > 0 Order By NumCentro")
        Dim iva = S.Valor("Select IVA From TCentrosSelvoto Where NumCentro = @p0", centro)
        S.Valor("Update TCentrosSelvoto Set IVA = 8 Where NumCentro = @p0", centro)
        Try
            b = Abrir(e.Es, e.Empresa)
            b.Publicar(campos, "BtnAceptar")
            Assert.Matches("<td>15\.00</td><td>MAGNA</td><td>[^<]*</td><td>348[.,]0*</td><td>\$322\.22</td>", b.Html)
            Assert.Equal("$368.52", b.Texto("LSubtotal"))
        Finally
            S.Valor("Update TCentrosSelvoto Set IVA = @p0 Where NumCentro = @p1", iva, centro)
        End Try
    End Sub

    <Fact>
    Public Sub SoloLoSeleccionado()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        Dim campos = Rango()
        campos("Deptos") = CStr(e.D2)
        campos("Productos") = "1"
        b.Publicar(campos, "BtnAceptar")
        Assert.Equal("$116.00", b.Texto("LTotal"))
        Assert.Equal(CStr(e.M2), b.Texto("CFoliosArea").Trim())
    End Sub

    <Fact>
    Public Sub SinMovimientosEnLasFechasAvisa()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        b.Publicar(New Dictionary(Of String, String) From {{"CFechaInicial", "01/01/2019"}, {"CFechaFinal", "31/12/2019"}, {"ChkDeptos", "on"}, {"ChkProductos", "on"}}, "BtnAceptar")
        Assert.Contains("alert(""No se Encontro Ningun Movimiento con estas Fechas"")", b.Html)
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
    End Sub

    <Fact>
    Public Sub TodosLosDepartamentosOcultaLaLista()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkDeptos", "on"}}, "ChkDeptos", evento:=True)
        Assert.DoesNotContain("id=""PanelDeptos""", b.Html)
        Assert.Contains("id=""PanelProductos""", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarVuelveALaListaDeEmpresas()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/remotogas/facturaciongas/listar_empresas_facturacion_remoto.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnUsuarioDesconocidoNoVeNada()
        Dim e = Nueva()
        Dim b = Abrir(e.Es, e.Empresa, usuario:="NOEXISTE")
        Assert.Equal("", b.Texto("LUsuario"))
        Assert.Equal("", b.Texto("LRazonSocial"))
        Assert.DoesNotContain("DEPTO 1", b.Html)
    End Sub
End Class
