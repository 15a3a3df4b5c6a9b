' 041: invoice maintenance under /centro/facturacion/mantenimiento_facturas/: the company's invoices
' (listar_facturas), credit notes (listar_notas_credito), invoices by balance (listar_solo_facturas_adeudo),
' sending an invoice by e-mail (enviar_factura_email) and the electronic-invoice queue (estatus_factura_electronica).
' The electronic-invoice service that works TTransaccionesFacturaElectronica is an outside program: where a
' job waits for its answer, the test gives that answer in the queue row, as the service would.
<Collection("sitio")>
Public Class ListasFacturasTests
    Private ReadOnly S As Sitio
    Private Const Ruta As String = "facturacion/mantenimiento_facturas/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Serie(clave As String) As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, SerieElectronica, SerieBF, MetodoFacturacionE) Values(1, @p0, 21, 1, @p0, 'BUZONFISCAL') Select @@IDENTITY", "S" & Right(clave, 6)))
    End Function

    Private Function Empresa(clave As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, Email) Values(@p0, 'E41', 'XAXX010101000', 'e41@ejemplo.mx') Select @@IDENTITY", "EMPRESA " & clave))
    End Function

    Private Sub Factura(num As Integer, numSerie As Integer, emp As Integer, monto As Decimal, pagado As Decimal, verificada As Integer, serieE As String)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, Monto, MontoPagado, Cancelada, TipoFactura, SerieElectronica, VerificadaCFD, NumFacturaE, SerieE) " &
                "Values(@p0, @p1, @p2, 1, GETDATE(), @p3, @p4, @p5, 0, 2, 1, @p6, @p0, @p7)", num, numSerie, emp, "FACTURA " & num, monto, pagado, verificada, serieE)
    End Sub

    Private Function Transaccion(num As Integer, numSerie As Integer, operacion As String, estado As Integer, respuesta As String, Optional tipo As String = "I") As Integer
        Return CInt(S.Valor("Insert TTransaccionesFacturaElectronica(NumFactura, NumSerie, Operacion, Sistema, Estado, Respuesta, TipoComprobante, Fecha) Values(@p0, @p1, @p2, 'JALVERO', @p3, @p4, @p5, DATEADD(minute, -2, GETDATE())) Select @@IDENTITY",
                            num, numSerie, operacion, estado, respuesta, tipo))
    End Function

    Private Usuario As String

    ' A signed-in workstation whose invoice series is numSerie, for a user holding the options. The
    ' status page reads the user's identifier that the other pages keep in the session: one is opened first.
    Private Function Sesion(numSerie As Integer, ParamArray opciones() As Integer) As Navegador
        Dim adap = S.NuevoId("81")
        Usuario = S.NuevoUsuario(opciones.Concat({91}).ToArray())
        Dim b = New Navegador(S).Entrar(adap, Usuario)
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0 Where Identificador = @p1", numSerie, adap)
        b.Abrir(Ruta & "listar_notas_credito.aspx")
        Return b
    End Function

    ' Plays the electronic-invoice service: once the queue row matching the condition is waiting
    ' (Estado 0), gives it the answer.
    Private Sub Servicio(condicion As String, respuesta As String, ParamArray p() As Object)
        Threading.Tasks.Task.Run(
            Sub()
                For i = 1 To 200
                    If CInt(S.Valor("Select Count(*) From TTransaccionesFacturaElectronica Where Estado = 0 and " & condicion, p)) > 0 Then
                        S.Valor("Update TTransaccionesFacturaElectronica Set " & respuesta & " Where Estado = 0 and " & condicion, p)
                        Exit For
                    End If
                    Threading.Thread.Sleep(250)
                Next
            End Sub)
    End Sub

    Private Shared Function Fila(b As Navegador, inicio As String) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & inicio & "</td>(.*?)</td>\n\s*</tr>", RegexOptions.Singleline).Groups(1).Value
    End Function

    ' Whether the list has the row of that number and series.
    Private Shared Function Hay(b As Navegador, num As String, numSerie As Integer) As Boolean
        Return Regex.IsMatch(b.Html, "<tr>\s*<td>" & num & "</td><td>" & numSerie & "</td>")
    End Function

    <Fact>
    Public Sub ListarFacturasMuestraLaEmpresaSusFacturasYLasOpcionesDelUsuario()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Factura(20, ns, emp, 1000, 0, 1, "T" & clave)
        Dim b = Sesion(ns, 83, 89)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp)
        Assert.Equal("EMPRESA " & clave, b.Texto("CRazonSocial"))
        Assert.Matches("<option value=""83"">ReImprimir</option>\s*<option value=""89"">Consultar</option>\s*</select>", b.Html)
        Assert.DoesNotContain(">Cancelar<", b.Texto("Combo"))
        Dim f = Fila(b, "20</td><td>" & ns)
        Assert.Contains("VerReporteFactura(1, " & ns & ", 20, " & emp & ")", f)
        Assert.Contains("<option value=""91"">Enviar por Email</option>", f)
        Assert.Contains("combo(this,20," & ns & ",2,1,&#39;S" & Right(clave, 6) & "20-T" & clave & "20&#39;," & emp & ",0,1 );", f)
        ' The default range is the workstation series' last invoice.
        Assert.Contains("value=""20"" name=""CFacturaInicial""", b.Html)
    End Sub

    <Fact>
    Public Sub ListarFacturasAbreElMensajeDeLaFacturaElectronica()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp & "&NombreArchivoFacturaElectronica=MENSAJE+EMAIL+ENVIADO")
        Assert.Contains("/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=MENSAJE EMAIL ENVIADO", b.Texto("lblEjecutar"))
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp & "&NombreArchivoFacturaElectronica=FA1.pdf&CarpetaEnFE_PDF=202401")
        Assert.Contains("window.open('/FE-PDF/202401/FA1.pdf','FacturaElectronica'", b.Texto("lblEjecutar"))
    End Sub

    <Fact>
    Public Sub BuscarFacturaFiltraPorSerieYRango()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        For n = 11 To 13
            Factura(n, ns, emp, 100, 0, 0, "T" & clave)
        Next
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp)
        Assert.True(Hay(b, "11", ns))
        b.Publicar(New Dictionary(Of String, String) From {{"CNumSerie", ns.ToString()}, {"CFacturaInicial", "12"}, {"CFacturaFinal", "13"}}, "BtnBuscarFactura")
        Assert.True(Hay(b, "12", ns))
        Assert.True(Hay(b, "13", ns))
        Assert.False(Hay(b, "11", ns))
        ' The range stays in the session for the next opening of the list.
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp)
        Assert.False(Hay(b, "11", ns))
    End Sub

    <Fact>
    Public Sub ReactivarFacturaVuelveAEncolarlaYAbreSuPdf()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave), serieE = "T" & clave
        Factura(30, ns, emp, 100, 0, 0, serieE)
        Dim t = Transaccion(30, ns, "GeneraCFD", 3, "ERROR SELLO")
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp)
        Assert.Contains("ERROR SELLO <a href='/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & emp & "&ReactivarTransaccion=1&NumFactura=30&NumSerie=" & ns & "'>Reactivar</a>", b.Html)
        S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado, CadenaOriginal) Values(30, @p0, @p1, '1', 'c')", serieE, serieE & "30")
        Servicio("NumTransaccion = @p0", "Estado = 8, FechaFactura = '2024-03-05', NumFacturaE = 30, SerieE = @p1, Respuesta = 'OK'", t, serieE)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp & "&ReactivarTransaccion=1&NumFactura=30&NumSerie=" & ns)
        Assert.Contains("window.open('/FE-PDF/202403/" & serieE & "30.pdf'", b.Texto("lblEjecutar"))
        Assert.Equal(8, CInt(S.Valor("Select Estado From TTransaccionesFacturaElectronica Where NumTransaccion = @p0", t)))
    End Sub

    <Fact>
    Public Sub ReactivarFacturaMuestraElErrorDelServicio()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Factura(31, ns, emp, 100, 0, 0, "T" & clave)
        Dim t = Transaccion(31, ns, "GeneraCFD", 3, "ERROR SELLO")
        Dim b = Sesion(ns)
        Servicio("NumTransaccion = @p0", "Estado = 5, Respuesta = 'RFC INVALIDO'", t)
        b.Abrir(Ruta & "listar_facturas.aspx?NumEmpresa=" & emp & "&ReactivarTransaccion=1&NumFactura=31&NumSerie=" & ns)
        Assert.Equal("01 RFC INVALIDO", b.Texto("lblMensaje"))
        Assert.Equal("", b.Texto("lblEjecutar"))
    End Sub

    <Fact>
    Public Sub EnviarPorEmailEncolaElEnvioYRegresaConLaRespuesta()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Factura(40, ns, emp, 100, 0, 1, "T" & clave)
        Dim b = Sesion(ns)
        Servicio("NumSerie = @p0 and Operacion = 'EnviarCFD'", "Estado = 2, Respuesta = 'EMAIL ENVIADO A e41@ejemplo.mx'", ns)
        b.Abrir(Ruta & "enviar_factura_email.aspx?NumFactura=40&NumSerie=" & ns & "&tipobusqueda=1&NumEmpresa=" & emp)
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NombreArchivoFacturaElectronica=MENSAJE+EMAIL+ENVIADO+A+e41%40ejemplo.mx&NumEmpresa=" & emp, b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TTransaccionesFacturaElectronica Where NumSerie = @p0 and NumFactura = 40 and Operacion = 'EnviarCFD' and Sistema = 'JALVERO' " &
                                     "and MetodoFacturacionE = 'BUZONFISCAL' and EnviarCorreo = 1 and CrearRemision = 0", ns)))
    End Sub

    <Fact>
    Public Sub EnviarPorEmailSinRespuestaDelServicioLoAvisa()
        Dim clave = S.NuevoId(), ns = Serie(clave)
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "enviar_factura_email.aspx?NumFactura=41&NumSerie=" & ns & "&tipobusqueda=3&Adeudo=100")
        Assert.StartsWith("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?NombreArchivoFacturaElectronica=MENSAJE+No+HUBO+RESPUESTA+DEL+PROGRAMA+DE+FACTURACION+ELECTRONICA", b.Redireccion)
        Assert.EndsWith("&Adeudo=100", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EstatusMuestraLosErroresDeLaUltimaHoraYLosReactiva()
        Dim clave = S.NuevoId(), ns = Serie(clave)
        Dim conError = Transaccion(50, ns, "GeneraCFD", 3, "ERROR " & clave)
        Dim enviada = Transaccion(51, ns, "EnviarCFD", 2, "EMAIL " & clave)
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "estatus_factura_electronica.aspx")
        Assert.Equal("U" & Usuario, b.Texto("LUsuario"))
        Assert.Matches("<td>" & conError & "</td><td>\d\d/", b.Html)
        Assert.DoesNotMatch("<td>" & enviada & "</td><td>\d\d/", b.Html)
        Dim indice = Regex.Match(b.Html, "Delete\$(\d+)&#39;\)""[^>]*>Reactivar</a></td><td>" & conError & "</td>").Groups(1).Value
        b.Publicar(Nothing, "dgResultados", evento:=True, argumento:="Delete$" & indice)
        Assert.Equal("Transaccion Reactivada", b.Texto("lblErrores"))
        Assert.Equal(0, CInt(S.Valor("Select Estado From TTransaccionesFacturaElectronica Where NumTransaccion = @p0", conError)))
        Assert.DoesNotMatch("<td>" & conError & "</td><td>\d\d/", b.Html)
    End Sub

    <Fact>
    Public Sub EstatusBuscarFiltraPorOperacionYQuitaReactivarSiNoHayError()
        Dim clave = S.NuevoId(), ns = Serie(clave)
        Dim enviada = Transaccion(52, ns, "EnviarCFD", 2, "EMAIL " & clave)
        Dim generada = Transaccion(53, ns, "GeneraCFD", 8, "OK " & clave)
        Dim b = Sesion(ns)
        b.Abrir(Ruta & "estatus_factura_electronica.aspx")
        b.Html = b.Html.Replace("name=""chkSoloError"" checked=""checked""", "name=""chkSoloError""")
        b.Publicar(New Dictionary(Of String, String) From {{"ddOperacion", "EnviarCFD"}}, "BtnTodas")
        Assert.Matches("<td>(&nbsp;)?</td><td>" & enviada & "</td>", b.Html)
        Assert.DoesNotMatch("<td>" & generada & "</td><td>\d\d/", b.Html)
    End Sub

    <Fact>
    Public Sub EstatusSinUsuarioPideConectarElIdentificador()
        Dim b As New Navegador(S)
        b.Abrir(Ruta & "estatus_factura_electronica.aspx")
        Assert.Equal("/centro/centro.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub NotasDeCreditoListaElRangoYBuscaOtro()
        Dim clave = S.NuevoId()
        Dim nc = CInt(S.Valor("Insert TSeriesNC(NumNCSerie, SerieBF) Values(8, @p0) Select @@IDENTITY", "N" & Right(clave, 6)))
        Dim emp = Empresa(clave)
        For Each n In {3, 7}
            S.Valor("Insert TNotasCredito(NumNotaCredito, NumSerieNC, NumUsuario, NumEmpresa, Monto, Fecha_Emision, Concepto, VerificadaCFD) Values(@p0, @p1, 1, @p2, 200, GETDATE(), 'NOTA', 1)", n, nc, emp)
        Next
        Dim b = Sesion(0)
        b.Abrir(Ruta & "listar_notas_credito.aspx?NotaCreditoInicial=1&NotaCreditoFinal=5&NumSerieNC=" & nc)
        Dim f = Fila(b, "3</td><td>" & nc)
        Assert.Contains("<td>E41</td><td>NOTA</td><td>$0.00</td><td>$200.00</td>", f)
        Assert.Contains("combo(this,3," & nc & ",0,2,&#39;&#39;," & emp & ",0,0 );", f)
        Assert.False(Hay(b, "7", nc))
        Assert.DoesNotContain(">Cancelar<", f)
        ' A user who may cancel every note gets Cancelar on another user's note.
        b.Publicar(New Dictionary(Of String, String) From {{"CNumSerieNC", nc.ToString()}, {"CNotaCreditoInicial", "6"}, {"CNotaCreditoFinal", "7"}, {"CCancelarFacturasTodas", "1"}}, "BtnBuscarNotaCredito")
        Assert.True(Hay(b, "7", nc))
        Assert.False(Hay(b, "3", nc))
        Assert.Contains("<option value=""81"">Cancelar</option>", Fila(b, "7</td><td>" & nc))
        ' The row's Facturas command opens the invoices of its company.
        Dim destino = Regex.Match(Fila(b, "7</td><td>" & nc), "__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, destino, evento:=True)
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & emp, b.Redireccion)
    End Sub

    <Fact>
    Public Sub FacturasPorAdeudoMuestraLasCercanasAlMontoYBuscaOtro()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Dim adeudo = 7000 + CInt(clave.Substring(6, 4)) Mod 1000
        Factura(60, ns, emp, adeudo + 500, 500, 0, "T" & clave)
        Factura(61, ns, emp, adeudo * 2, 0, 0, "T" & clave)
        Dim b = Sesion(ns, 89)
        b.Abrir(Ruta & "listar_solo_facturas_adeudo.aspx?Adeudo=" & (adeudo - adeudo \ 200))
        Dim f = Fila(b, "60</td><td>" & ns)
        Assert.Contains("combo(this,60," & ns & ",2,3,", f)
        Assert.Contains("<option value=""89"">Consultar</option>", f)
        Assert.False(Hay(b, "61", ns))
        b.Publicar(New Dictionary(Of String, String) From {{"CAdeudo", (adeudo * 2).ToString()}}, "BtnBuscarFactura")
        Assert.True(Hay(b, "61", ns))
        Assert.False(Hay(b, "60", ns))
        Dim destino = Regex.Match(Fila(b, "61</td><td>" & ns), "__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, destino, evento:=True)
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & emp, b.Redireccion)
    End Sub

    <Fact>
    Public Sub FacturasPorAdeudoSinCentroEnLaEstacionMuestraLaLista()
        Dim clave = S.NuevoId(), ns = Serie(clave), emp = Empresa(clave)
        Dim adeudo = 5000 + CInt(clave.Substring(6, 4)) Mod 1000
        Factura(62, ns, emp, adeudo, 0, 0, "T" & clave)
        Dim b = Sesion(ns, 89)
        S.Valor("Update TEstacionesTrabajo Set NumCentro = NULL Where NumSerie1 = @p0", ns)
        b.Abrir(Ruta & "listar_solo_facturas_adeudo.aspx?Adeudo=" & adeudo)
        Assert.Null(b.Redireccion)
        Assert.True(Hay(b, "62", ns))
    End Sub
End Class
