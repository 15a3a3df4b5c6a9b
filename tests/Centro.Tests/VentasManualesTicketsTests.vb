Imports System.Net
' 003: finalizar_ventas_basadas_en_tickets2, served through 015's page: the station's own web site
' (verificar_estacion, actualizar_folio_CR, imprimir_ticket_CR) decides whether the sale stands, and
' the remote entry (ad, na) asks OpcionesRemoto 3.
<Collection("sitio")>
Public Class VentasManualesTicketsTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' The station's web site on this machine: answers verificar_estacion with "OK" and
    ' actualizar_folio_CR / imprimir_ticket_CR with the given text; notes each page asked.
    Private Shared Function Estacion(folio As String, pedidas As List(Of String), Optional verificar As String = "OK") As HttpListener
        Dim puerto As Integer
        Using t As New Sockets.TcpListener(IPAddress.Loopback, 0)
            t.Start()
            puerto = CType(t.LocalEndpoint, IPEndPoint).Port
        End Using
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & puerto & "/radecred/")
        l.Start()
        Threading.Tasks.Task.Run(
            Sub()
                While l.IsListening
                    Dim c As HttpListenerContext
                    Try
                        c = l.GetContext()
                    Catch
                        Exit While
                    End Try
                    SyncLock pedidas
                        pedidas.Add(c.Request.Url.PathAndQuery)
                    End SyncLock
                    Dim r = Text.Encoding.ASCII.GetBytes(If(c.Request.Url.AbsolutePath.EndsWith("verificar_estacion.aspx"), verificar, folio))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    Private Shared Function Direccion(l As HttpListener) As String
        Return New Uri(l.Prefixes.First()).Authority
    End Function

    <Fact>
    Public Sub LaEstacionConfirmaElFolioEImprime()
        Dim pedidas As New List(Of String)
        Using l = Estacion("OK", pedidas)
            Dim nombre = "ESTACION OK " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1100000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(Nothing, "BtnUltimaVenta")
            Assert.Equal("Conn OK", b.Texto("LConn1"))
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CBusqueda", nombre}}, "BtnBuscar")
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CMonto", "150"}, {"CDescripcion", "Venta Ticket"},
                       {"CFecha", Date.Now.ToString("dd/MM/yyyy")}, {"CHora", "0930"}}, "BtnAceptar")
            Dim mov = S.Valor("Select NumMov From TMovs Where CodAut=@p0 and NumEmpresa=@p1", folio, emp)
            Assert.NotNull(mov)
            Assert.Contains("/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR.aspx?FolioCR=" & mov.ToString & "&NumMov=" & folio & "&Imprimir=1", pedidas)
            Assert.Contains("/radecred/gasolinera/operacion/ventascombustibles/imprimir_ticket_CR.aspx?FolioCR=" & mov.ToString & "&NumMov=" & folio & "&Imprimir=1", pedidas)
        End Using
    End Sub

    <Fact>
    Public Sub SiLaEstacionNoConfirmaLaVentaSeDeshace()
        Dim pedidas As New List(Of String)
        Using l = Estacion("Folio ocupado", pedidas)
            Dim nombre = "ESTACION NO " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1000000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", folio}}, "Button1")
            FinalizarVentasTicketsTests.Aceptar(b, nombre)
            Assert.StartsWith("Error Venta Manual, Folio ocupado", b.Texto("LInfo"))
            Assert.Null(S.Valor("Select NumMov From TMovs Where CodAut=@p0", folio))
            Assert.Equal(1000D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
        End Using
    End Sub

    <Fact>
    Public Sub SinConexionConLaEstacionNoSePuedeAceptar()
        Dim pedidas As New List(Of String)
        Using l = Estacion("OK", pedidas, verificar:="Fuera de linea")
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1000000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(Nothing, "BtnUltimaVenta")
            Assert.Equal(folio, b.Texto("LFolio"))
            Assert.Equal("Conn Error", b.Texto("LConn1"))
            Dim nombre = "SIN CONEXION " & S.NuevoId("")
            FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
            Assert.Matches("<input[^>]*name=""BtnAceptar""[^>]*disabled", b.Html)
        End Using
    End Sub

    <Fact>
    Public Sub ElUsuarioRemotoSinLaOpcion3NoEntra()
        Dim u = S.NuevoUsuario(91)
        S.Valor("Update TUsuarios Set OpcionesRemoto = '1100000000' Where Identificador = @p0", u)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 13))
        b.Abrir(FinalizarVentasTicketsTests.Pagina & "?ad=" & u & "&na=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
