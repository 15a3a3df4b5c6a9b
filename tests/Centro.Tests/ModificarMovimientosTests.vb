' Part 007: modificarmovimientos (/centro/modificarmovimientos.aspx, which no link names): finds a
' manual sale by its number and changes its department, vehicle and driver.
<Collection("sitio")>
Public Class ModificarMovimientosTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "modificarmovimientos.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with two departments, each with one vehicle and one driver: (empresa, depto1, depto2, vehiculo2, conductor2).
    Private Function Flota(nombre As String) As Integer()
        Dim empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values(@p0, 'MM', 'RFC') Select @@IDENTITY", nombre))
        Dim r As New List(Of Integer) From {empresa}
        For Each d In {"UNO", "DOS"}
            Dim depto = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, @p1) Select @@IDENTITY", empresa, "DEPTO " & d))
            Dim vehiculo = CInt(S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Placas) Values(@p0, @p1, @p2) Select @@IDENTITY", empresa, depto, "PL" & d))
            Dim conductor = CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, SobreNombre) Values(@p0, @p1, @p2) Select @@IDENTITY", empresa, depto, "COND" & d))
            r.AddRange({depto, vehiculo, conductor})
        Next
        Return r.ToArray()
    End Function

    ' A sale of the first department (its vehicle and driver); gives back its NumMov.
    Private Function Venta(f As Integer(), Optional posCarga As Integer = 0) As Integer
        Dim serie = CInt(S.Valor("Insert TSeriesFact(Descripcion) Values('MV') Select @@IDENTITY"))
        Return CInt(S.Valor("Insert TMovs(NumEs, NumPosCarga, TipoMov, FechaIni, Descripcion, Producto, Volumen, Monto, MontoAut, Saldo, NumEmpresa, NumDepto, NumVehiculo, NumConductor, NumUsuario, SecDespacho, NumFactura, NumSerie) " &
                            "Values(1, @p0, 3, GetDate(), 'VENTA MANUAL', 1, 20, 400, 400, 600, @p1, @p2, @p3, @p4, 1, 1, 15, @p5) Select @@IDENTITY",
                            posCarga, f(0), f(1), f(2), f(3), serie))
    End Function

    Private Function Buscar(mov As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaMov", mov.ToString()}}, "BtnBuscar")
        Return b
    End Function

    ' The options of a list as "value:text|..." and its selected value.
    Private Shared Function Lista(b As Navegador, id As String) As String
        Dim sel = Regex.Match(b.Html, "<select name=""" & id & """.*?</select>", RegexOptions.Singleline).Value
        Return String.Join("|", Regex.Matches(sel, "<option( selected=""selected"")? value=""(\d+)"">([^<]*)</option>").Select(
                           Function(m) If(m.Groups(1).Success, "*", "") & m.Groups(2).Value & ":" & m.Groups(3).Value))
    End Function

    <Fact>
    Public Sub BuscarMuestraLaVentaManualConSusListas()
        Dim f = Flota("MODIFICA " & S.NuevoId())
        Dim mov = Venta(f)
        Dim b = Buscar(mov)
        Assert.Equal(mov.ToString(), b.Texto("lblNumMov"))
        Assert.StartsWith("MODIFICA ", b.Texto("LRazonSocial"))
        Assert.Equal({"VENTA MANUAL", "$400.00", "20.00", "0", "15MV", "MAGNA", "CONDUCTOR"},
                     {b.Texto("LDescripcion"), b.Texto("LMonto"), b.Texto("LVolumen"), b.Texto("LKilometraje"), b.Texto("LFactura"), b.Texto("LProducto"), b.Texto("LSecDespacho")})
        Assert.Equal($"0:Seleccione un Departamento|*{f(1)}:DEPTO UNO|{f(4)}:DEPTO DOS", Lista(b, "ddDepartamento"))
        Assert.Equal($"0:Ningun Vehiculo|*{f(2)}:PLUNO", Lista(b, "ddVehiculo"))
        Assert.Equal($"0:Ningun Conductor|*{f(3)}:CONDUNO", Lista(b, "ddConductor"))
        Assert.Null(b.Texto("PanelNo"))
    End Sub

    <Fact>
    Public Sub CambiarDepartamentoYModificarGuardaLosTres()
        Dim f = Flota("CAMBIA " & S.NuevoId())
        Dim mov = Venta(f)
        Dim b = Buscar(mov)
        b.Publicar(New Dictionary(Of String, String) From {{"ddDepartamento", f(4).ToString()}}, "ddDepartamento", evento:=True)
        Assert.Equal($"0:Ningun Vehiculo|{f(5)}:PLDOS", Lista(b, "ddVehiculo"))
        Assert.Equal($"0:Ningun Conductor|{f(6)}:CONDDOS", Lista(b, "ddConductor"))
        b.Publicar(New Dictionary(Of String, String) From {{"ddConductor", f(6).ToString()}}, "btnModificar")
        Assert.Contains("alert(""Movimiento realizado Correctamente"")", b.Html)
        Assert.Null(b.Texto("lblNumMov"))
        Assert.Equal({f(4), 0, f(6)}, {"NumDepto", "NumVehiculo", "NumConductor"}.Select(Function(c) CInt(S.Valor("Select " & c & " From TMovs Where NumMov = @p0", mov))).ToArray())
    End Sub

    ' A ticket sale finished in 015 is found, at the ticket's station with its product and volume.
    <Fact>
    Public Sub VentaDeTicketMuestraSuEstacion()
        Dim nombre = "TICKET " & S.NuevoId("")
        FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
        Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S)
        Dim t = FinalizarVentasTicketsTests.Entrar(S)
        t.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", folio}}, "Button1")
        FinalizarVentasTicketsTests.Aceptar(t, nombre)
        Dim b = Buscar(CInt(S.Valor("Select NumMov From TMovs Where CodAut = @p0", folio)))
        Assert.Equal({CStr(S.Valor("Select NumEs From TVentasPendientes Where CodAut = @p0", folio)), "MAGNA", "10.00", "$150.00"},
                     {b.Texto("LNumEs"), b.Texto("LProducto"), b.Texto("LVolumen"), b.Texto("LMonto")})
    End Sub

    <Fact>
    Public Sub SoloSeEncuentranVentasManuales()
        Dim f = Flota("BOMBA " & S.NuevoId())
        Dim b = Buscar(Venta(f, posCarga:=2))
        Assert.Contains("Movimiento no encontrado", b.Texto("PanelNo"))
        Assert.Null(b.Texto("lblNumMov"))
    End Sub

    <Fact>
    Public Sub CancelarAbreElMenu()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        b.Publicar(Nothing, "BtnCancel")
        Assert.Contains("window.open('/centro/selvoto.asp','jalvero')", b.Html)
    End Sub

    <Fact>
    Public Sub SinSesionVaAlMensajeDeUsuario()
        Dim b As New Navegador(S)
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
