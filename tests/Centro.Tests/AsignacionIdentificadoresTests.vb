' 044: assigning key identifiers to drivers and vehicles (option 32): the list of companies with
' drivers or vehicles still on the zero identifier, and the pages that give them one by one.
<Collection("sitio")>
Public Class AsignacionIdentificadoresTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/administracion/asignar_id_cond_vehi/"
    Private Const Cero As String = "0000000000000000"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, Optional tipo As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo) Values(@p0, 'SG', 'RFC010101AAA', @p1, 10) Select @@IDENTITY", nombre, tipo))
    End Function

    Private Function Vehiculo(empresa As Integer, descripcion As String, Optional identificador As String = Cero) As Integer
        Return CInt(S.Valor("Insert TVehiculos(NumEmpresa, Identificador, IdentificadorAnt, Descripcion, Placas, EstadoOper) Values(@p0, @p1, '', @p2, 'PL-1', 1) Select @@IDENTITY", empresa, identificador, descripcion))
    End Function

    Private Function Conductor(empresa As Integer, nombre As String) As Integer
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, Identificador, IdentificadorAnt, Nombre, SobreNombre, EstadoOper) Values(@p0, @p1, '', @p2, 'APODO', 1) Select @@IDENTITY", empresa, Cero, nombre))
    End Function

    ' A new tag of 16 characters in TIdentificadores at that location (0 free, 1 at the centre).
    Private Function Etiqueta(Optional localizacion As Integer = 0) As String
        Dim id = S.NuevoId("B1").PadLeft(16, "0"c)
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, @p1, 0)", id, localizacion)
        Return id
    End Function

    Private Function Sesion(Optional etiquetaLeida As String = "0", Optional opcion As Integer = 32) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion), etiquetaLeida)
    End Function

    Private Function Lista(busqueda As String, Optional campos As Dictionary(Of String, String) = Nothing, Optional consulta As String = "") As Navegador
        Dim b = Sesion()
        b.Abrir(Carpeta & "listar_empresas_asignar_id_cond_vehi.aspx" & consulta)
        If campos Is Nothing Then campos = New Dictionary(Of String, String)
        campos("CBusqueda") = busqueda
        b.Publicar(campos, "BtnBuscar")
        Return b
    End Function

    ' The postback target of a row's command (ctl00 Vehiculos, ctl01 Conductores), "" when it has none.
    Private Shared Function Comando(b As Navegador, num As Integer, control As String) As String
        Dim fila = Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Match(fila, "__doPostBack\(&#39;(DatosEmpresa\$ctl\d+\$" & control & ")&#39;").Groups(1).Value
    End Function

    <Fact>
    Public Sub ListaMuestraSoloEmpresasConPendientesYSusComandos()
        Dim clave = S.NuevoId()
        Dim conVehiculo = Empresa("PENDIENTE " & clave), completa = Empresa("COMPLETA " & clave)
        Vehiculo(conVehiculo, "CAMION")
        Vehiculo(completa, "CAMION", Etiqueta(6))
        Dim b = Lista(clave)
        Assert.Matches("<td>" & conVehiculo & "</td><td>1</td><td>CR</td><td>PENDIENTE " & clave & "</td><td>SG</td><td>RFC010101AAA</td>", b.Html)
        Assert.DoesNotContain("<td>" & completa & "</td>", b.Html)
        Assert.NotEqual("", Comando(b, conVehiculo, "ctl00"))
        Assert.Equal("", Comando(b, conVehiculo, "ctl01"))
        b.Publicar(Nothing, Comando(b, conVehiculo, "ctl00"), evento:=True)
        Assert.Equal("/centro/" & Carpeta & "asignar_id_vehi.aspx?NumEmpresa=" & conVehiculo, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConductoresLlevaAAsignarIdAConductores()
        Dim clave = S.NuevoId()
        Dim num = Empresa("CONDUCTORES " & clave)
        Conductor(num, "PEDRO")
        Dim b = Lista(clave)
        Assert.Equal("", Comando(b, num, "ctl00"))
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.Equal("/centro/" & Carpeta & "asignar_id_cond.aspx?NumEmpresa=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarIncluyeEsporadicasSoloSiSePidenYLaOpcion13SoloCreditoYDebito()
        Dim clave = S.NuevoId()
        Dim esporadica = Empresa("ESPORADICA " & clave, 3), contado = Empresa("CONTADO " & clave, 0)
        Vehiculo(esporadica, "AUTO")
        Vehiculo(contado, "AUTO")
        Dim b = Lista(clave)
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
        Assert.Contains("<td>" & contado & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}, {"Esporadicos", "on"}}, "BtnBuscar")
        Assert.Contains("<td>" & esporadica & "</td>", b.Html)
        b = Lista(clave, New Dictionary(Of String, String) From {{"Esporadicos", "on"}}, "?opcion=13")
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & contado & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ListaPaginaConLaUltimaBusqueda()
        Dim clave = S.NuevoId()
        Dim ultima As Integer
        For i As Integer = 1 To 21
            ultima = Empresa("PAGINA " & clave & " " & i.ToString("00"))
            Vehiculo(ultima, "AUTO")
        Next
        Dim b = Lista(clave)
        Assert.DoesNotContain("<td>" & ultima & "</td>", b.Html)
        Dim pagina = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosEmpresa\$ctl\d+\$ctl\d+)&#39;,&#39;&#39;\)"">&gt;").Groups(1).Value
        b.Publicar(Nothing, pagina, evento:=True)
        Assert.Contains("<td>" & ultima & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ListaSinPrivilegioVuelveAlMenu()
        Dim b = Sesion(opcion:=31)
        b.Abrir(Carpeta & "listar_empresas_asignar_id_cond_vehi.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "asignar_id_vehi.aspx?NumEmpresa=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub VehiculoLeeLaEtiquetaYLaAsignaAlPrimeroSinIdentificador()
        Dim clave = S.NuevoId()
        Dim num = Empresa("VEHICULOS " & clave)
        Vehiculo(num, "ZAFIRO")
        Dim primero = Vehiculo(num, "ALFA")
        S.Valor("Update TVehiculos Set EstadoOper = 0 Where NumVehiculo = @p0", Vehiculo(num, "APAGADO"))
        Dim tag = Etiqueta(1)
        Dim b = Sesion(tag)
        b.Abrir(Carpeta & "asignar_id_vehi.aspx?NumEmpresa=" & num)
        Assert.Equal("ALFA", b.Texto("LDescripcion"))
        Assert.Equal("VEHICULOS " & clave, b.Texto("LRazonSocial"))
        b.Publicar(Nothing, "BtnLeer")
        Assert.Contains("value=""" & tag & """", b.Html)
        b.Publicar(Nothing, "BtnGuardar")
        Assert.StartsWith("/centro/" & Carpeta & "asignar_id_vehi.aspx?opcion=32&idenvalidar=", b.Redireccion)
        Assert.Equal(tag, CStr(S.Valor("Select Identificador From TVehiculos Where NumVehiculo = @p0", primero)))
        Assert.Equal("6|" & primero, CStr(S.Valor("Select LTRIM(STR(TLocalizacionId)) + '|' + LTRIM(STR(NumProp)) From TIdentificadores Where Identificador = @p0", tag)))
        Assert.Equal("Asignacion ID" & tag, CStr(S.Valor("Select Descripcion From TBitacora Where NumVehiculo = @p0 And NumEmpresa = @p1", primero, num)))
        b.Abrir(b.Redireccion)
        Assert.Equal("ZAFIRO", b.Texto("LDescripcion"))
    End Sub

    <Fact>
    Public Sub ConductorGuardaLaEtiquetaEscrita()
        Dim clave = S.NuevoId()
        Dim num = Empresa("CONDUCTOR " & clave)
        Dim cond = Conductor(num, "LUIS")
        Dim tag = Etiqueta()
        Dim b = Sesion()
        b.Abrir(Carpeta & "asignar_id_cond.aspx?NumEmpresa=" & num)
        Assert.Equal("LUIS", b.Texto("LNombre"))
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", tag}}, "BtnGuardar")
        Assert.StartsWith("/centro/" & Carpeta & "asignar_id_cond.aspx?opcion=32&idenvalidar=", b.Redireccion)
        Assert.Equal(tag, CStr(S.Valor("Select Identificador From TConductores Where NumConductor = @p0", cond)))
        Assert.Equal("5|" & cond, CStr(S.Valor("Select LTRIM(STR(TLocalizacionId)) + '|' + LTRIM(STR(NumProp)) From TIdentificadores Where Identificador = @p0", tag)))
        Assert.Equal("Asignacion ID" & tag, CStr(S.Valor("Select Descripcion From TBitacora Where NumConductor = @p0", cond)))
        ' With no driver left, the page goes back to the list.
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/" & Carpeta & "listar_empresas_asignar_id_cond_vehi.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EtiquetaOcupadaNoSeAsignaYNoBloqueaLaBase()
        Dim num = Empresa("OCUPADA " & S.NuevoId())
        Dim cond = Conductor(num, "ANA"), vehi = Vehiculo(num, "AUTO")
        Dim ocupada = Etiqueta(6)
        Dim b = Sesion()
        b.Abrir(Carpeta & "asignar_id_cond.aspx?NumEmpresa=" & num)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", ocupada}}, "BtnGuardar")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=359&ref=" & ocupada, b.Redireccion)
        b.Abrir(Carpeta & "asignar_id_vehi.aspx?NumEmpresa=" & num)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", ocupada}}, "BtnGuardar")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=359&ref=" & ocupada, b.Redireccion)
        Assert.Equal(Cero, CStr(S.Valor("Select Identificador From TConductores Where NumConductor = @p0", cond)))
        Assert.Equal(Cero, CStr(S.Valor("Select Identificador From TVehiculos Where NumVehiculo = @p0", vehi)))
        ' The failed save left no transaction open: a write still goes through.
        Dim libre = Etiqueta()
        b.Abrir(Carpeta & "asignar_id_vehi.aspx?NumEmpresa=" & num)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", libre}}, "BtnGuardar")
        Assert.Equal(libre, CStr(S.Valor("Select Identificador From TVehiculos Where NumVehiculo = @p0", vehi)))
    End Sub

    <Fact>
    Public Sub OmitirSuspendeYSalirVuelveALaLista()
        Dim num = Empresa("OMITIR " & S.NuevoId())
        Dim vehi = Vehiculo(num, "AUTO"), cond = Conductor(num, "RAUL")
        Dim b = Sesion()
        b.Abrir(Carpeta & "asignar_id_vehi.aspx?NumEmpresa=" & num)
        b.Publicar(Nothing, "BtnOmitir")
        Assert.StartsWith("/centro/" & Carpeta & "asignar_id_vehi.aspx?opcion=32", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TVehiculos Where NumVehiculo = @p0", vehi)))
        b.Abrir(Carpeta & "asignar_id_cond.aspx?NumEmpresa=" & num)
        b.Publicar(Nothing, "BtnOmitir")
        Assert.StartsWith("/centro/" & Carpeta & "asignar_id_cond.aspx?opcion=32", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TConductores Where NumConductor = @p0", cond)))
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/" & Carpeta & "listar_empresas_asignar_id_cond_vehi.aspx", b.Redireccion)
        S.Valor("Update TConductores Set EstadoOper = 1 Where NumConductor = @p0", cond)
        b.Abrir(Carpeta & "asignar_id_cond.aspx?NumEmpresa=" & num)
        b.Publicar(Nothing, "BtnSalir")
        Assert.Equal("/centro/" & Carpeta & "listar_empresas_asignar_id_cond_vehi.aspx", b.Redireccion)
    End Sub
End Class
