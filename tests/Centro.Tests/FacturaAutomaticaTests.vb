' 052: automatic credit invoicing (facturacion/factura_automatica/factura_automatica.aspx, option 77 or 73):
' the credit companies whose cut-off day (monthly or weekly mask) is the chosen date are listed with what
' they owe up to the cut-off, and the ticked ones are invoiced. The electronic-invoice service that works
' TTransaccionesFacturaElectronica is an outside program: the test gives its answer in the queue row.
<Collection("sitio")>
Public Class FacturaAutomaticaTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/factura_automatica/factura_automatica.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A series (next invoice 10), conventional or electronic; a printed one has a layout printing the company's name.
    Private Function Serie(nombre As String, Optional electronica As Boolean = False, Optional impresa As Boolean = False) As Integer
        Dim formato As Object = DBNull.Value
        If impresa Then
            formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, @p0, 0, 2, NULL, 0) Select @@IDENTITY", "Z" & nombre)
            S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        End If
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica) Values(1, @p0, 10, @p1, @p2) Select @@IDENTITY", nombre, formato, If(electronica, 1, 0)))
    End Function

    ' A company (credit: TipoEmpresa 2) paying by transfer to account 98765, cut on the given day of the month
    ' and on the weekdays of the mask (Sunday first).
    Private Function Empresa(nombre As String, dia As Integer, Optional semana As String = "0000000", Optional tipo As Integer = 2) As Integer
        Dim dias = New String("0"c, 31).Remove(dia - 1, 1).Insert(dia - 1, "1")
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, TipoPagoDefault, NumCtaPagoDefault, DiasDeCorte, DiasDeCorteSem) " &
                            "Values(@p0, 'AU', 'EAU010101AAA', @p1, 3, '98765', @p2, @p3) Select @@IDENTITY", nombre, tipo, dias, semana))
    End Function

    ' A movement of the company at that time: a sale (3) of the product, a charge (1), a credit (0).
    Private Function Mov(empresa As Integer, tipo As Integer, monto As Decimal, fecha As DateTime, Optional producto As Integer = 0, Optional volumen As Double = 0, Optional precio As Decimal = 0) As Integer
        Return CInt(S.Valor("Insert TMovs(NumEs, TipoMov, Fecha, FechaFact, Descripcion, Producto, Volumen, Precio, Monto, NumEmpresa, NumFactura) " &
                            "Values(1, @p0, @p1, @p1, 'MOV', @p2, @p3, @p4, @p5, @p6, 0) Select @@IDENTITY", tipo, fecha, producto, volumen, precio, monto, empresa))
    End Function

    ' Signs in on a new workstation whose series are the given ones and opens the page through selecciona_serie.
    Private Function Entrar(serie1 As Integer, serie2 As Integer, ParamArray opciones() As Integer) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(opciones))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1, NumEs = 1 Where Identificador = @p2", serie1, serie2, adap)
        b.Abrir(Pagina)
        If b.Redireccion = "/centro/facturacion/selecciona_serie.aspx" Then
            b.Abrir(b.Redireccion)
            If b.Redireccion IsNot Nothing Then b.Abrir(b.Redireccion)
        End If
        Return b
    End Function

    Private Shared Sub Buscar(b As Navegador, fecha As String)
        b.Publicar(New Dictionary(Of String, String) From {{"CFechaFinal", fecha}, {"CHoraFinal", "0600"}}, "BtnBuscarFacturas")
    End Sub

    ' Posts "Realizar facturas" with only the given companies ticked.
    Private Shared Sub Facturar(b As Navegador, campos As Dictionary(Of String, String), ParamArray empresas() As Integer)
        campos = If(campos, New Dictionary(Of String, String))
        For Each m As Match In Regex.Matches(b.Html, "<tr>\s*<td>(\d+)</td>.*?name=""([^""]*ChkFacturar)""", RegexOptions.Singleline)
            If Not empresas.Contains(CInt(m.Groups(1).Value)) Then campos(m.Groups(2).Value) = Nothing
        Next
        b.Publicar(campos, "BtnRealizarFacturas")
    End Sub

    Private Shared Function Fila(b As Navegador, empresa As Integer) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & empresa & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub BuscarListaLasEmpresasDelDiaDeCorteConLoQueDeben()
        Dim clave = S.NuevoId()
        Dim num = Empresa("AUTO " & clave, Now.Day)
        Dim ayer = Now.Date.AddHours(-5)
        Mov(num, 3, 200, ayer, 1, 10, 20)
        Mov(num, 1, 30, ayer)
        Mov(num, 0, 10, ayer)
        Dim b = Entrar(Serie("A" & Right(clave, 6)), 0, 91, 77)
        Assert.Equal(Now.Day.ToString(), b.Texto("LDiaFacturacionMensual"))
        Assert.Contains("id=""CFechaEmision"" type=""text"" value=""" & Now.ToString("dd/MM/yyyy") & """", b.Html)
        b.Publicar(Nothing, "BtnBuscarFacturas")
        Assert.Equal("<td>AUTO " & clave & "</td><td>Factura de Credito hasta: " & Now.ToString("dd/MM/yyyy") & " 06:00<br>10.00 Litros de MAGNA ($20.00)<br> Cargos $20.00</td>" &
                     "<td>220.0000</td><td><input", Regex.Match(Fila(b, num), "^.*?<input").Value)
        Assert.EndsWith("<td>3</td><td>98765</td>", Fila(b, num).Trim())
        Assert.Equal("0", Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and NumFactura <> 0", num))
    End Sub

    <Fact>
    Public Sub RealizarFacturaLasEmpresasMarcadasHastaElCorte()
        Dim clave = S.NuevoId()
        Dim num = Empresa("AUTO " & clave, 20), otra = Empresa("AUTO " & clave & " B", 20)
        Mov(num, 3, 200, #2/10/2025 9:00#, 1, 10, 20)
        Mov(num, 3, 100, #2/12/2025 9:00#, 1, 5, 20)
        Mov(num, 3, 100, #2/15/2025 9:00#, 2, 4, 25)
        Mov(num, 1, 30, #2/18/2025 9:00#)
        Mov(num, 0, 10, #2/19/2025 18:30#)
        Dim despues = Mov(num, 3, 50, #2/20/2025 7:00#, 1, 2.5, 20)
        Dim deOtra = Mov(otra, 3, 80, #2/11/2025 9:00#, 1, 4, 20)
        Dim ns = Serie("A" & Right(clave, 6), impresa:=True)
        Dim b = Entrar(ns, 0, 91, 77)
        Buscar(b, "20/02/2025")
        Assert.Contains("<td>AUTO " & clave & " B</td>", b.Html)
        Facturar(b, Nothing, num)
        Assert.Null(b.Redireccion)
        Assert.Contains("id=""PanelResultados""", b.Html)
        Assert.DoesNotContain("id=""DatosFacturas""", b.Html)
        Assert.Equal("420.00|0.00|2|3|98765|Automatica|" & Now.ToString("dd/MM/yyyy"),
                     Valor("Select Str(Monto, 6, 2) + '|' + Str(MontoPagado, 4, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(TipoPago, 1) + '|' + NumCtaPago + '|' + InfoAdicional + '|' + Convert(char(10), Fecha_Emision, 103) From TFacturas Where NumFactura = 10 and NumSerie = @p0 and NumEmpresa = @p1", ns, num).Replace(" ", ""))
        Assert.StartsWith("Factura de Credito hasta: 20/02/2025 06:00 15.00 Litros de MAGNA ($20.00) 4.00 Litros de PREMIUM ($25.00)", Valor("Select Concepto From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("Cargos|0|20.00|2.76;MAGNA|15|300.00|41.38;PREMIUM|4|100.00|13.79", String.Join(";",
            {"Cargos", "MAGNA", "PREMIUM"}.Select(Function(d) Valor("Select Descripcion + '|' + Str(Volumen, 2, 0) + '|' + Str(Monto, 6, 2) + '|' + Str(TotalIVA, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0 and Descripcion = @p1", ns, d).Replace(" ", ""))))
        Assert.Equal("5", Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and NumFactura = 10 and NumSerie = @p1", num, ns))
        Assert.Equal("0|0", Valor("Select NumFactura From TMovs Where NumMov = @p0", despues) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", deOtra))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", ns))
        Assert.Equal("19/02/2025 18:30", Valor("Select Convert(char(10), FechaUltFact, 103) + ' ' + Convert(char(5), FechaUltFact, 108) From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Contains("AUTO " & clave, b.Abrir("temporales/FA" & Right(clave, 6) & ".txt"))
    End Sub

    ' The service answers the queued transaction of the series as done, with the PDF's name.
    Private Sub Servicio(ns As Integer, serieE As String)
        Threading.Tasks.Task.Run(
            Sub()
                For i = 1 To 200
                    If CInt(S.Valor("Select Count(*) From TTransaccionesFacturaElectronica Where Estado = 0 and NumSerie = @p0", ns)) > 0 Then
                        S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado) Values(1, @p0, @p1, '0001')", serieE, serieE & "1")
                        S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8, NumFacturaE = 1, SerieE = @p1, Respuesta = 'OK' Where Estado = 0 and NumSerie = @p0", ns, serieE)
                        Exit For
                    End If
                    Threading.Thread.Sleep(250)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub RealizarFacturaElectronicaAbreSuPdf()
        Dim clave = S.NuevoId()
        Dim num = Empresa("AUTO " & clave, 10)
        Mov(num, 3, 200, #3/5/2025 9:00#, 1, 10, 20)
        Dim ns = Serie("E" & Right(clave, 6), electronica:=True)
        ' While its next invoice differs from its next electronic folio, 010's company list lets no one invoice: removed at the end.
        Try
            Dim b = Entrar(ns, 0, 91, 77)
            Assert.DoesNotContain("id=""CFechaEmision""", b.Html)
            Assert.Contains("controlFacturacionElectronica_Opcion", b.Html)
            Buscar(b, "10/03/2025")
            Servicio(ns, "E" & Right(clave, 6))
            Facturar(b, New Dictionary(Of String, String) From {{"controlFacturacionElectronica$Opcion", "2"}}, num)
            Assert.Matches("^<script>window.open\('/FE-PDF/" & Now.ToString("yyyyMM") & "/E" & Right(clave, 6) & "1.pdf\?EC=SU FACTURA FUE PASADA A LA BANDEJA DE SALIDA DEL CORREO','FacturaElectronica\d+',''\);</script>$",
                         b.Texto("lblEjecutar"))
            Assert.Equal("GeneraCFD|1|1", Valor("Select Operacion + '|' + Str(EnviarCorreo, 1) + '|' + Str(NumFactura - 9, 1) From TTransaccionesFacturaElectronica Where NumSerie = @p0", ns))
            Assert.Equal("1", Valor("Select SerieElectronica From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Finally
            S.Valor("Delete From TSeriesFact Where NumSerie = @p0", ns)
        End Try
    End Sub

    <Fact>
    Public Sub CambiarSerieYCancelar()
        Dim clave = S.NuevoId()
        Dim b = Entrar(Serie("A" & Right(clave, 6)), Serie("B" & Right(clave, 6)), 91, 77)
        Dim elegir = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeries\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, elegir, evento:=True)
        Assert.Equal("/centro/" & Pagina & "?algo=2", b.Redireccion)
        b.Abrir(b.Redireccion)
        Dim vista = b.Html
        b.Publicar(Nothing, "BtnCancela")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
        b.Html = vista
        b.Publicar(Nothing, "BtnCambiarSerie")
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(Pagina)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EntraConFacturacionCreditoONoEntra()
        Dim clave = S.NuevoId()
        Dim ns = Serie("A" & Right(clave, 6))
        Dim b = Entrar(ns, 0, 91, 73)
        Assert.Null(b.Redireccion)
        Assert.Equal("A" & Right(clave, 6) & "10", b.Texto("LSerie"))
        b = Entrar(ns, 0, 91)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub FinDeMesCortoCortaTambienLosDiasQueNoTiene()
        Dim clave = S.NuevoId()
        Dim num = Empresa("AUTO " & clave, 30)
        Mov(num, 3, 100, #2/3/2025 9:00#, 1, 5, 20)
        Dim b = Entrar(Serie("A" & Right(clave, 6)), 0, 91, 77)
        Buscar(b, "27/02/2025")
        Assert.Equal("", Fila(b, num))
        Buscar(b, "28/02/2025")
        Assert.Contains("<td>AUTO " & clave & "</td>", Fila(b, num))
    End Sub

    <Fact>
    Public Sub CorteSemanalPorDiaDeLaSemana()
        Dim clave = S.NuevoId()
        Dim num = Empresa("AUTO " & clave, 1, "0001000")
        Mov(num, 3, 100, #1/3/2025 9:00#, 1, 5, 20)
        Dim b = Entrar(Serie("A" & Right(clave, 6)), 0, 91, 77)
        Buscar(b, "07/01/2025")
        Assert.Equal("", Fila(b, num))
        Buscar(b, "08/01/2025")
        Assert.Equal("miércoles", b.Texto("LDiaFacturacionSemanal"))
        Assert.Contains("<td>AUTO " & clave & "</td>", Fila(b, num))
    End Sub

    <Fact>
    Public Sub SinSaldoODeContadoNoSeLista()
        Dim clave = S.NuevoId()
        Dim pagada = Empresa("AUTO " & clave, 16), contado = Empresa("AUTO " & clave & " C", 16, tipo:=1)
        Mov(pagada, 3, 100, #1/6/2025 9:00#, 1, 5, 20)
        Mov(pagada, 0, 100, #1/7/2025 9:00#)
        Mov(contado, 3, 100, #1/6/2025 9:00#, 1, 5, 20)
        Dim b = Entrar(Serie("A" & Right(clave, 6)), 0, 91, 77)
        Buscar(b, "16/01/2025")
        Assert.Contains("id=""PanelNo""", b.Html)
        Assert.DoesNotContain("id=""DatosFacturas""", b.Html)
    End Sub
End Class
