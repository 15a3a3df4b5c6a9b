' 011: a company's drivers (conductores/listar_conductores.aspx, options 31-34 and 93) and the
' change of a driver's budget (conductores/presupuesto_conductor.aspx).
<Collection("sitio")>
Public Class ConductoresTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa() As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values(@p0, 'EC', 'RFCC') Select @@IDENTITY", "EMPRESA " & S.NuevoId()))
    End Function

    ' A driver of the company with its own key identifier; gives back NumConductor.
    Private Function Conductor(empresa As Integer, nombre As String, Optional credito As Decimal = 1500.5, Optional unidad As Integer = 0,
                               Optional tipoSaldo As Integer = 3, Optional manual As Decimal = 0, Optional estado As Integer = 1) As Integer
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'VENTAS') Select @@IDENTITY", empresa)
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre, CreditoMax, UnidadDeSaldo, TipoSaldo, PresupuestoManual, EstadoOper) " &
                            "Values(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9) Select @@IDENTITY",
                            empresa, depto, S.NuevoId("B1"), nombre, Left(nombre, 20), credito, unidad, tipoSaldo, manual, estado))
    End Function

    ' A signed-in session on the company's list for that option.
    Private Function Lista(opcion As Integer, empresa As Integer, Optional id2 As String = "0") As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion), id2)
        b.Abrir("conductores/listar_conductores.aspx?opcion=" & opcion & "&NumEmpresa=" & empresa)
        Return b
    End Function

    ' The row of that driver, and its command's postback target ("" when it has none).
    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Value
    End Function

    Private Shared Function Comando(b As Navegador, num As Integer) As String
        Return Regex.Match(Fila(b, num), "__doPostBack\(&#39;(DatosConductor\$ctl\d+\$ctl00)&#39;").Groups(1).Value
    End Function

    <Fact>
    Public Sub ListarMuestraLosConductoresDeLaEmpresa()
        Dim emp = Empresa(), otra = Empresa()
        Dim pesos = Conductor(emp, "PESOS"), litros = Conductor(emp, "LITROS", 200, 1, 2, 0, 0)
        Dim borrado = Conductor(emp, "BORRADO."), ajeno = Conductor(otra, "AJENO")
        Dim b = Lista(34, emp)
        Assert.Equal("Consulta de Conductores", b.Texto("Titulo"))
        Assert.Equal("EC", b.Texto("CSiglas"))
        Assert.Contains("<td>PESOS</td><td>$1,500.50</td>", Fila(b, pesos))
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td>" & litros & "</td>", b.Html)
        Assert.Contains("<td>LITROS</td><td>200.00 lt</td>", Fila(b, litros))
        Assert.Equal("", Fila(b, borrado))
        Assert.Equal("", Fila(b, ajeno))
    End Sub

    <Fact>
    Public Sub BuscarFiltraLosConductores()
        Dim emp = Empresa()
        Dim uno = Conductor(emp, "ROSA"), otro = Conductor(emp, "PEDRO")
        Dim b = Lista(34, emp)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "ROS"}}, "BtnBuscarConductor")
        Assert.NotEqual("", Fila(b, uno))
        Assert.Equal("", Fila(b, otro))
    End Sub

    <Fact>
    Public Sub LeerBuscaLaLlaveLeidaEnLaTerminal()
        Dim emp = Empresa()
        Dim uno = Conductor(emp, "LEIDO"), otro = Conductor(emp, "OTRO")
        Dim llave = CStr(S.Valor("Select Identificador From TConductores Where NumConductor = @p0", uno))
        Dim b = Lista(34, emp, llave)
        b.Publicar(Nothing, "BtnLeer")
        Assert.Contains("value=""" & llave & """", b.Html)
        Assert.NotEqual("", Fila(b, uno))
        Assert.Equal("", Fila(b, otro))
    End Sub

    <Theory>
    <InlineData(34, "consulta_conductor")>
    <InlineData(32, "modifica_conductor")>
    <InlineData(93, "presupuesto_conductor")>
    Public Sub SeleccionarLlevaALaPaginaDeLaOpcion(opcion As Integer, pagina As String)
        Dim emp = Empresa()
        Dim num = Conductor(emp, "SEL")
        Dim b = Lista(opcion, emp)
        b.Publicar(Nothing, Comando(b, num), evento:=True)
        Assert.StartsWith("/centro/conductores/" & pagina & ".aspx?tipo=1&NumEmpresa=" & emp & "&NumConductor=" & num & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub PresupuestoNoSeOfreceAConductoresAcumulables()
        Dim emp = Empresa()
        Dim libre = Conductor(emp, "LIBRE", tipoSaldo:=0), acumulable = Conductor(emp, "ACUM", tipoSaldo:=2)
        Dim b = Lista(93, emp)
        Assert.Equal("Presupuesto Disponible de Conductores", b.Texto("Titulo"))
        Assert.NotEqual("", Comando(b, libre))
        Assert.Equal("", Comando(b, acumulable))
    End Sub

    <Fact>
    Public Sub BajaPreguntaYBorraAlConductor()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "BAJA")
        Dim llave = CStr(S.Valor("Select Identificador From TConductores Where NumConductor = @p0", num))
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, 5, @p1)", llave, num)
        Dim b = Lista(31, emp)
        b.Publicar(Nothing, Comando(b, num), evento:=True)
        Assert.Contains("confirm(""La eliminación de este registro", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal("", Fila(b, num))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TConductores Where NumConductor = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 0 and NumProp = 0", llave)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and NumConductor = @p1 and Descripcion = 'Baja de Conductor: BAJA'", emp, num)))
    End Sub

    <Fact>
    Public Sub SuspenderYActivarAlConductor()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "SUSP")
        Dim b = Lista(33, emp)
        b.Publicar(Nothing, Comando(b, num), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Suspender a SUSP"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Conductor Suspendido"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TConductores Where NumConductor = @p0", num)))
        b.Publicar(Nothing, Comando(b, num), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Activar a SUSP"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Conductor Activado"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select EstadoOper From TConductores Where NumConductor = @p0", num)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumConductor = @p0 and Descripcion in ('Susp de Conductor: SUSP', 'Activar de Conductor: SUSP')", num)))
    End Sub

    <Fact>
    Public Sub AltaLlevaAlAltaDeConductor()
        Dim emp = Empresa()
        Dim b = Lista(32, emp)
        b.Publicar(Nothing, "BtnAlta")
        Assert.Matches("^/centro/conductores/alta_conductor.aspx\?idenvalidar=\w+&NumEmpresa=" & emp & "$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "NADIE")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 34))
        b.Abrir("conductores/listar_conductores.aspx?opcion=31&NumEmpresa=" & emp)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir("conductores/presupuesto_conductor.aspx?tipo=1&NumEmpresa=" & emp & "&NumConductor=" & num)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' The driver's budget page, signed in with option 93.
    Private Function Presupuesto(emp As Integer, num As Integer, Optional tipo As Integer = 1) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 93))
        b.Abrir("conductores/presupuesto_conductor.aspx?tipo=" & tipo & "&NumEmpresa=" & emp & "&NumConductor=" & num)
        Return b
    End Function

    <Fact>
    Public Sub PresupuestoDisponibleCambiaCreditoYUnidad()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "DISPONIBLE")
        Dim b = Presupuesto(emp, num)
        Assert.Equal("Presupuesto Disponible", b.Texto("LDisponible1"))
        Assert.Equal("1500.50 PESOS", b.Texto("LCreditoMax"))
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "800"}, {"CUnidadDeSaldo", "1"}}, "BtnAceptar")
        Assert.Matches("^/centro/conductores/listar_conductores.aspx\?opcion=93&idenvalidar=\w+&NumEmpresa=" & emp & "&NumConductor=" & num & "$", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TConductores Where NumConductor = @p0 and CreditoMax = 800 and UnidadDeSaldo = 1", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumConductor = @p0 and Descripcion = 'DISPONIBLE Presupuesto 1500.50 PESOS --> 800.00 LITROS'", num)))
    End Sub

    <Fact>
    Public Sub PresupuestoExtraSumaLaDiferenciaAlCredito()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "EXTRA", 200, 0, 1, 50)
        Dim b = Presupuesto(emp, num)
        Assert.Equal("Presupuesto Extra", b.Texto("LDisponible1"))
        Assert.Contains("value=""50""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "80"}}, "BtnAceptar")
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TConductores Where NumConductor = @p0 and CreditoMax = 230 and PresupuestoManual = 80", num)))
    End Sub

    <Fact>
    Public Sub ImprimirLlevaAlComprobanteYQuedaMarcado()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "IMPRIME")
        Dim b = Presupuesto(emp, num)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "900"}, {"ChkImprimir", "on"}}, "BtnAceptar")
        Dim folio = CInt(S.Valor("Select Folio From TBitacora Where NumConductor = @p0", num))
        Assert.Matches("^/centro/comunes/comprobante_presupuesto.aspx\?Folio=" & folio & "&NumUsuario=\d+$", b.Redireccion)
        b.Abrir("conductores/presupuesto_conductor.aspx?tipo=1&NumEmpresa=" & emp & "&NumConductor=" & num)
        Assert.Matches("<input id=""ChkImprimir"" type=""checkbox"" name=""ChkImprimir"" checked=""checked""", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarVuelveALaListaDeOrigen()
        Dim emp = Empresa()
        Dim num = Conductor(emp, "CANCELA")
        Dim b = Presupuesto(emp, num, 2)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "1"}}, "BtnCancelar")
        Assert.StartsWith("/centro/conductores/listar_solo_conductores.aspx?opcion=93&idenvalidar=", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TConductores Where NumConductor = @p0 and CreditoMax = 1500.5", num)))
    End Sub
End Class
