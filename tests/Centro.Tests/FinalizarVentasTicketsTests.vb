' 015: finalizar_ventas_basadas_en_tickets (option 13): a station's pending ticket sale, found as the
' newest one or by its folio, is charged to a company with its department, driver and vehicle
' (VentaManualTicket). The page's logic is 003's finalizar_ventas_basadas_en_tickets2.
<Collection("sitio")>
Public Class FinalizarVentasTicketsTests
    Private ReadOnly S As Sitio
    Friend Const Pagina As String = "jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_basadas_en_tickets.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A station with no connection options, and one pending ticket sale of it: gives back its folio.
    ' Its name sorts last, past the first page of 028's station list.
    Friend Shared Function NuevoTicket(S As Sitio, Optional opciones As String = "0000000000", Optional ip As String = "") As String
        Dim es = 200000 + CInt(S.NuevoId("").Substring(0, 10))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, DirIPConexion, Opciones) Values(@p0, 'ES', 'ZZ TICKET', @p1, @p2)", es, ip, opciones)
        Dim folio = "T" & S.NuevoId("")
        S.Valor("Insert TVentasPendientes(NumVentaPorAutorizar, NumEs, NumPosCarga, FechaMov, Producto, Volumen, Precio, Monto, RazonSocial, CodAut) " &
                "Values(-1, @p0, 2, GETDATE(), 1, 10, 20, 200, 'CLIENTE TICKET', @p1)", es, folio)
        Return folio
    End Function

    ' A credit company with one department, driver and vehicle: gives back its number.
    Friend Shared Function NuevaEmpresa(S As Sitio, nombre As String) As Integer
        Dim emp = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo) Values(@p0, 'TK', 'RFC', 1, 1000) Select @@IDENTITY", nombre))
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'DEPTO') Select @@IDENTITY", emp)
        S.Valor("Insert TConductores(NumEmpresa, NumDepto, SobreNombre) Values(@p0, @p1, 'CHOFER')", emp, depto)
        S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Placas) Values(@p0, @p1, 'PLACA1')", emp, depto)
        Return emp
    End Function

    ' A user of option 13 whose movements may be dated up to a week back (FechaCadMovs: minutes after 28-01-1979).
    Friend Shared Function Entrar(S As Sitio) As Navegador
        Dim u = S.NuevoUsuario(91, 13)
        S.Valor("Update TUsuarios Set FechaCadMovs = '19790204' Where Identificador = @p0", u)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), u)
        b.Abrir(Pagina)
        Return b
    End Function

    ' Finds the company by name and accepts the sale for 150 today.
    Friend Shared Sub Aceptar(b As Navegador, nombre As String)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "150"}, {"CDescripcion", "Venta Ticket"},
                   {"CFecha", Date.Now.ToString("dd/MM/yyyy")}, {"CHora", "0930"}}, "BtnAceptar")
    End Sub

    <Fact>
    Public Sub UltimaVentaSeCargaALaEmpresa()
        Dim nombre = "TICKET " & S.NuevoId("")
        Dim emp = NuevaEmpresa(S, nombre)
        Dim folio = NuevoTicket(S)
        Dim b = Entrar(S)
        b.Publicar(Nothing, "BtnUltimaVenta")
        Assert.Equal(folio, b.Texto("LFolio"))
        Assert.Equal("CLIENTE TICKET", b.Texto("LDescripcion"))
        Aceptar(b, nombre)
        Dim mov = S.Valor("Select NumMov From TMovs Where CodAut=@p0 and NumEmpresa=@p1 and TipoMov=3 and Monto=150", folio, emp)
        Assert.NotNull(mov)
        Assert.Equal("Venta Manual: " & nombre & ", Monto:150, Folio:" & mov.ToString, b.Texto("LInfo"))
        Assert.Equal(850D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
        Assert.Equal("DEPTO", CStr(S.Valor("Select d.Descripcion From TMovs m Join TDeptos d On d.NumDepto=m.NumDepto Where m.NumMov=@p0 and d.NumEmpresa=@p1", mov, emp)))
    End Sub

    <Fact>
    Public Sub BuscaUnaVentaPorFolio()
        Dim folio = NuevoTicket(S)
        NuevoTicket(S)
        Dim b = Entrar(S)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", folio}}, "Button1")
        Assert.Equal(folio, b.Texto("LFolio"))
        Assert.Equal("$200.00", b.Texto("LMonto"))
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", "NOEXISTE"}}, "Button1")
        Assert.Equal("NO ENCONTRADO", b.Texto("LFolio"))
    End Sub

    <Fact>
    Public Sub ElegirOtraEmpresaDeLaLista()
        Dim nombre = "ELIGE " & S.NuevoId("")
        NuevaEmpresa(S, nombre & " A")
        NuevaEmpresa(S, nombre & " B")
        NuevoTicket(S)
        Dim b = Entrar(S)
        b.Publicar(Nothing, "BtnUltimaVenta")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
        Assert.Equal(nombre & " A", b.Texto("LRazonSocial"))
        Dim elegir = Regex.Matches(b.Html, "<input[^>]*name=""(DatosEmpresa[^""]*)""[^>]*value=""Elegir""")
        Assert.Equal(2, elegir.Count)
        b.Publicar(Nothing, elegir(1).Groups(1).Value)
        Assert.Equal(nombre & " B", b.Texto("LRazonSocial"))
    End Sub

    <Fact>
    Public Sub EmpresaNoEncontradaAvisa()
        NuevoTicket(S)
        Dim b = Entrar(S)
        b.Publicar(Nothing, "BtnUltimaVenta")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "NINGUNA " & S.NuevoId("")}}, "BtnBuscar")
        Assert.Contains("No se Encontro Ninguna Empresa", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcion13NoEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
