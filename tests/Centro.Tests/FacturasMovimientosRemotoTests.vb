Imports System.IO

' Part 022: a customer company's remote pages under /centro/remoto/reportesremoto/ (no link names
' them): movimientos_remoto (a movement), mtto_facturas_remoto (its invoices, also served at
' listar_facturas_remoto, where factura_remoto returns) and factura_remoto (an invoice, its payments
' and its electronic files). The company signs in on each page with Bandera=1.
<Collection("sitio")>
Public Class FacturasMovimientosRemotoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "remoto/reportesremoto/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with its RFC and access code "clave"; gives back (NumEmpresa, RFC).
    Private Function Empresa(nombre As String) As (Num As Integer, Rfc As String)
        Dim rfc = "R" & S.NuevoId("RM")
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, CodAccesoRem, Direccion, Colonia, Ciudad, Estado) Values(@p0, 'RM', @p1, 'clave', 'CALLE 1 ', 'CENTRO', 'LEON', 11) Select @@IDENTITY", nombre, rfc))
        Return (num, rfc)
    End Function

    Private Function Entrar(pagina As String, e As (Num As Integer, Rfc As String), Optional clave As String = "clave") As Navegador
        Dim b As New Navegador(S)
        b.Abrir(Carpeta & pagina & If(pagina.Contains("?"), "&", "?") & "Bandera=1&CRFC=" & e.Rfc & "&CCodAccesoRem=" & clave)
        Return b
    End Function

    Private Function Serie() As Integer
        Return CInt(S.Valor("Insert TSeriesFact(Descripcion) Values('RS') Select @@IDENTITY"))
    End Function

    Private Sub Factura(empresa As Integer, serie As Integer, num As Integer, monto As Decimal, pagado As Decimal, Optional cancelada As Integer = 0, Optional tipo As Integer = 2, Optional dias As Integer = 0, Optional electronica As Integer = 0)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Fecha_Real, Concepto, InfoAdicional, Monto, MontoPagado, TipoPago, TipoFactura, Cancelada, SerieElectronica, NumFacturaE, SerieE) " &
                "Values(@p0, @p1, @p2, 1, GetDate(), DateAdd(day, @p3, GetDate()), 'CONSUMO', 'INFO', @p4, @p5, 1, @p6, @p7, @p8, @p0, 'RS')",
                num, serie, empresa, dias, monto, pagado, tipo, cancelada, electronica)
    End Sub

    ' Rows of the invoice grid: "NumFactura|Adeudo|Cancelada" with "!" when the row is red.
    Private Shared Function Filas(b As Navegador) As String()
        Dim grid = b.Html.Substring(b.Html.IndexOf("id=""DatosFacturas"""))
        Return Regex.Matches(grid, "<tr( style=""background-color:Red;[^""]*"")?>\s*<td>(\d+)</td><td>\d+</td><td>[^<]*</td><td>[^<]*</td><td[^>]*>([^<]*)</td>.*?</select></td><td>(\d)</td>", RegexOptions.Singleline).Select(
            Function(m) m.Groups(2).Value & "|" & m.Groups(3).Value & "|" & m.Groups(4).Value & If(m.Groups(1).Success, "!", "")).ToArray()
    End Function

    <Fact>
    Public Sub MovimientoDeLaEmpresaRemota()
        Dim e = Empresa("MOVREMOTO " & S.NuevoId())
        Dim depto = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'DEP R') Select @@IDENTITY", e.Num))
        Dim cond = CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, SobreNombre) Values(@p0, @p1, 'PEPE') Select @@IDENTITY", e.Num, depto))
        Dim vehi = CInt(S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Placas) Values(@p0, @p1, 'XYZ9') Select @@IDENTITY", e.Num, depto))
        Dim mov = CInt(S.Valor("Insert TMovs(TipoMov, FechaIni, Descripcion, Producto, Volumen, Monto, MontoAut, Saldo, NumEmpresa, NumDepto, NumConductor, NumVehiculo, NumUsuario, SecDespacho, NumFactura, NumSerie) " &
                               "Values(3, GetDate(), 'VENTA R', 2, 40.5, 300, 300, 700, @p0, @p1, @p2, @p3, 1, 2, 125, @p4) Select @@IDENTITY", e.Num, depto, cond, vehi, Serie()))
        Dim b = Entrar("movimientos_remoto.aspx", e)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaMov", mov.ToString()}}, "BtnBuscar")
        Assert.Equal({"DEP R", "PEPE", "XYZ9", "RS       125", "40.50", "$300.00", "PREMIUM", "VEHICULO"},
                     {b.Texto("LDepartamento"), b.Texto("LConductor"), b.Texto("LVehiculo"), b.Texto("LFactura"), b.Texto("LVolumen"), b.Texto("LMonto"), b.Texto("LProducto"), b.Texto("LSecDespacho")})
        Assert.StartsWith("MOVREMOTO ", b.Texto("LRazonSocial"))
        b.Publicar(Nothing, "BtnCancel")
        Assert.Equal("/centro/remoto/selvoto.asp", b.Redireccion)
    End Sub

    ' Another company's movement, and any movement after a failed sign-in (company -1), are not shown.
    <Theory>
    <InlineData("clave")>
    <InlineData("mala")>
    Public Sub MovimientoAjenoNoSeMuestra(clave As String)
        Dim e = Empresa("AJENO " & S.NuevoId()), otra = Empresa("OTRA " & S.NuevoId())
        Dim mov = CInt(S.Valor("Insert TMovs(TipoMov, Descripcion, NumEmpresa) Values(3, 'DE OTRA', @p0) Select @@IDENTITY", otra.Num))
        Dim b = Entrar("movimientos_remoto.aspx", e, clave)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaMov", mov.ToString()}}, "BtnBuscar")
        Assert.Contains("Movimiento no encontrado", b.Texto("PanelNo"))
        Assert.Null(b.Texto("LRazonSocial"))
    End Sub

    ' Buscar with the movement box empty (the browser's check not run) shows the page again with the mark.
    <Fact>
    Public Sub BuscarSinMovimientoMarcaElCampo()
        Dim e = Empresa("VACIO " & S.NuevoId())
        Dim b = Entrar("movimientos_remoto.aspx", e)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaMov", ""}}, "BtnBuscar")
        Assert.Equal("*", b.Texto("RequiredFieldValidator1"))
    End Sub

    <Fact>
    Public Sub ListaDeFacturasDeLaEmpresa()
        Dim e = Empresa("LISTA " & S.NuevoId()), otra = Empresa("OTRA " & S.NuevoId())
        Dim sr = Serie()
        Factura(e.Num, sr, 1, 1000, 400)
        Factura(e.Num, sr, 2, 500, 500, cancelada:=1, tipo:=0, dias:=1)
        Factura(otra.Num, sr, 3, 50, 0)
        Dim b = Entrar("mtto_facturas_remoto.aspx", e)
        Assert.StartsWith("LISTA ", b.Texto("CRazonSocial"))
        Assert.Equal({"REMOTO", e.Rfc}, {b.Texto("LUsuario"), b.Texto("CRFC")})
        Assert.DoesNotContain("BtnCambiarEmpresa", b.Html)
        Assert.Equal({"2|$0.00|1!", "1|$600.00|0"}, Filas(b))
        Assert.Contains($"onchange=""combo(this,1,{sr},2,1,&#39;RS         1&#39;,{e.Num},0,1 );""", b.Html)
        Assert.Contains("<option value=""89"">Ver Factura</option>", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarFacturasPorRangoQuedaEnLaSesion()
        Dim e = Empresa("RANGO " & S.NuevoId())
        Dim sr = Serie()
        For n = 1 To 3
            Factura(e.Num, sr, n, 100 * n, 0, dias:=n)
        Next
        Dim b = Entrar("mtto_facturas_remoto.aspx", e)
        b.Publicar(New Dictionary(Of String, String) From {{"CFacturaInicial", "2"}, {"CFacturaFinal", "3"}, {"CNumSerie", sr.ToString()}}, "BtnBuscarFactura")
        Assert.Equal({"3|$300.00|0", "2|$200.00|0"}, Filas(b))
        b.Abrir(Carpeta & "mtto_facturas_remoto.aspx")
        Assert.Equal({"3|$300.00|0", "2|$200.00|0"}, Filas(b))
    End Sub

    <Fact>
    Public Sub DetalleDeFacturaConSusPagos()
        Dim e = Empresa("DETALLE " & S.NuevoId())
        Dim sr = Serie()
        Factura(e.Num, sr, 7, 1000, 400)
        S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumUsuario, NumFactura, NumSerie) Values(7, 'PAGO FACT', 400, @p0, 1, 7, @p1)", e.Num, sr)
        S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumUsuario, NumFactura, NumSerie) Values(3, 'VENTA', 99, @p0, 1, 7, @p1)", e.Num, sr)
        Dim b = Entrar($"factura_remoto.aspx?NumFactura=7&NumSerie={sr}", e)
        Assert.Equal({"RS         7", "CALLE 1 CENTRO", "LEON, GUANAJUATO", e.Rfc, "XAXX010101000", "$1,000.00", "$400.00", "$600.00", "Factura no Pagada", "CREDITO", "EFECTIVO", "ADMIN"},
                     {b.Texto("LFactura"), b.Texto("LDireccion"), b.Texto("LCiudad"), b.Texto("LRFC"), b.Texto("LRFCGas"), b.Texto("LMonto"), b.Texto("LMontoPagado"), b.Texto("LAdeudo"), b.Texto("LFecha_Pago"), b.Texto("LTipoFactura"), b.Texto("LTipoPago"), b.Texto("LUsuarioF")})
        Assert.Contains("<td>PAGO FACT</td><td>$400.00</td>", b.Html)
        Assert.DoesNotContain("<td>VENTA</td>", b.Html)
        b.Publicar(Nothing, "BtnCerrar")
        Assert.Equal("/centro/remoto/reportesremoto/listar_facturas_remoto.aspx?NumEmpresa=" & e.Num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal({"7|$600.00|0"}, Filas(b))
    End Sub

    <Fact>
    Public Sub FacturaDeOtraEmpresaVaALaPaginaDeError()
        Dim e = Empresa("AJENA " & S.NuevoId()), otra = Empresa("OTRA " & S.NuevoId())
        Dim sr = Serie()
        Factura(otra.Num, sr, 8, 100, 0)
        Dim b = Entrar($"factura_remoto.aspx?NumFactura=8&NumSerie={sr}", e)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=161&", b.Redireccion)
    End Sub

    ' The electronic invoice's files are searched under RUTAPDF/RUTAXML (here folders of this run);
    ' an unpaid credit invoice is a remission (file ending in R) unless MANTENIMIENTOFACTURASCREDITO is 1.
    <Theory>
    <InlineData("1", "Factura: RS", "")>
    <InlineData("0", "Remision: RS", "R")>
    Public Sub ArchivosDeLaFacturaElectronica(credito As String, texto As String, sufijo As String)
        Dim e = Empresa("ELECTRONICA " & S.NuevoId())
        Dim sr = Serie(), num = CInt(S.Valor("Select IsNull(Max(NumFactura), 0) + 1 From TFacturas"))
        Factura(e.Num, sr, num, 100, 0, electronica:=1)
        Dim raiz = Path.Combine(S.Carpeta, "fe" & num)
        Dim nombre = "XAXX010101000_SRS_" & num.ToString("00000000") & "_" & e.Rfc
        Directory.CreateDirectory(Path.Combine(raiz, "pdf", "mes"))
        Directory.CreateDirectory(Path.Combine(raiz, "xml"))
        File.WriteAllText(Path.Combine(raiz, "pdf", "mes", nombre & sufijo & ".pdf"), "PDF " & num)
        File.WriteAllText(Path.Combine(raiz, "xml", nombre & "_1.xml"), "<xml/>")
        Dim antes = S.Valor("Select Valor From TConfiguracionFE Where Variable = 'MANTENIMIENTOFACTURASCREDITO'")
        Try
            S.Valor("Update TConfiguracionFE Set Valor = @p0 Where Variable = 'RUTAPDF'", Path.Combine(raiz, "pdf"))
            S.Valor("Update TConfiguracionFE Set Valor = @p0 Where Variable = 'RUTAXML'", Path.Combine(raiz, "xml"))
            S.Valor("Update TConfiguracionFE Set Valor = @p0 Where Variable = 'MANTENIMIENTOFACTURASCREDITO'", credito)
            Dim b = Entrar($"factura_remoto.aspx?NumFactura={num}&NumSerie={sr}", e)
            Assert.Equal(texto & num, b.Texto("lblArchivo"))
            Assert.Equal(sufijo = "", b.Html.Contains("name=""btnXML"""))
            Dim campos As New Dictionary(Of String, String) From {{"btnPDF.x", "1"}, {"btnPDF.y", "1"}}
            b.Publicar(campos)
            Assert.Equal("PDF " & num, b.Html)
        Finally
            S.Valor("Update TConfiguracionFE Set Valor = '/tmp' Where Variable in ('RUTAPDF', 'RUTAXML')")
            S.Valor("Update TConfiguracionFE Set Valor = @p0 Where Variable = 'MANTENIMIENTOFACTURASCREDITO'", antes)
        End Try
    End Sub
End Class
