' 017: the choice of a company for the driver pages (conductores/listar_empresas_conductor.aspx,
' options 31-34 and 93) and the search of a driver across every company.
<Collection("sitio")>
Public Class EmpresasConductorTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, Optional tipo As Integer = 1, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, EstadoOper) Values(@p0, 'EC', 'RFCE', @p1, 20.456, @p2) Select @@IDENTITY", nombre, tipo, estado))
    End Function

    Private Function Conductor(empresa As Integer, nombre As String) As Integer
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, Identificador, Nombre, SobreNombre) Values(@p0, @p1, @p2, 'SN') Select @@IDENTITY",
                            empresa, S.NuevoId("B1"), nombre))
    End Function

    ' The page of that option, signed in with it (id2: the key the terminal reads).
    Private Function Pagina(opcion As Integer, Optional extra As String = "", Optional id2 As String = "0") As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion), id2)
        b.Abrir("conductores/listar_empresas_conductor.aspx?opcion=" & opcion & extra)
        Return b
    End Function

    Private Shared Sub Buscar(b As Navegador, texto As String, Optional esporadicos As Boolean = False)
        Dim campos As New Dictionary(Of String, String) From {{"CBusqueda", texto}}
        If esporadicos Then campos("Esporadicos") = "on"
        b.Publicar(campos, "BtnBuscar")
    End Sub

    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Value
    End Function

    <Fact>
    Public Sub ListaLasEmpresasConElTituloDeLaOpcion()
        Dim clave = S.NuevoId()
        Dim num = Empresa("FLOTA " & clave), borrada = Empresa("BORRADO.")
        S.Valor("Update TEmpresas Set Siglas = @p0 Where NumEmpresa = @p1", clave, borrada)
        Dim b = Pagina(93)
        Assert.Equal("Selección de Empresas para Presupuesto Disponible a Conductores", b.Texto("Titulo"))
        Buscar(b, clave)
        Assert.Contains("<td>" & num & "</td><td>1</td><td>CR</td><td>FLOTA " & clave & "</td><td>EC</td><td>RFCE</td><td>$20.46</td>", b.Html)
        Assert.Equal("", Fila(b, borrada))
    End Sub

    <Fact>
    Public Sub LasEsporadicasSoloSiSePiden()
        Dim clave = S.NuevoId()
        Dim num = Empresa("ESPORADICA " & clave, 3)
        Dim b = Pagina(34)
        Buscar(b, clave)
        Assert.Equal("", Fila(b, num))
        Buscar(b, clave, True)
        Assert.NotEqual("", Fila(b, num))
    End Sub

    <Fact>
    Public Sub ElEstadoDeLaEmpresaColoreaSuFila()
        Dim clave = S.NuevoId()
        Dim suspendida = Empresa("A " & clave, estado:=0), otra = Empresa("B " & clave, estado:=2)
        Dim b = Pagina(34)
        Buscar(b, clave)
        Assert.StartsWith("<tr style=""background-color:Red;color:White;"">", Fila(b, suspendida))
        Assert.StartsWith("<tr style=""background-color:White;color:Red;"">", Fila(b, otra))
    End Sub

    <Theory>
    <InlineData(33, "", "listar_conductores.aspx?opcion=33")>
    <InlineData(32, "&M=1", "modifica_conductores.aspx?opcion=32")>
    Public Sub SeleccionarLlevaALosConductoresDeLaEmpresa(opcion As Integer, extra As String, destino As String)
        Dim clave = S.NuevoId()
        Dim num = Empresa("SEL " & clave)
        Dim b = Pagina(opcion, extra)
        Buscar(b, clave)
        Dim comando = Regex.Match(Fila(b, num), "__doPostBack\(&#39;(DatosEmpresa\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, comando, evento:=True)
        Assert.Matches("^/centro/conductores/" & Regex.Escape(destino) & "&NumEmpresa=" & num & "&idenvalidar=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarConductorLlevaAlPrimeroDeTodasLasEmpresas()
        Dim clave = S.NuevoId()
        Dim uno = Empresa("UNO " & clave), dos = Empresa("DOS " & clave)
        Conductor(uno, "ZETA " & clave)
        Dim primero = Conductor(dos, "ALFA " & clave)
        Dim b = Pagina(31)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", clave}}, "BtnBuscarConductor")
        Assert.Matches("^/centro/conductores/listar_solo_conductores.aspx\?opcion=31&idenvalidar=\w+&NumEmpresa=" & dos & "&NumConductor=" & primero & "$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub LeerBuscaLaLlaveLeidaEnLaTerminal()
        Dim emp = Empresa("LECTURA " & S.NuevoId())
        Dim num = Conductor(emp, "LEIDO")
        Dim llave = CStr(S.Valor("Select Identificador From TConductores Where NumConductor = @p0", num))
        Dim b = Pagina(34, id2:=llave)
        b.Publicar(Nothing, "BtnLeer")
        Assert.Matches("^/centro/conductores/listar_solo_conductores.aspx\?opcion=34&idenvalidar=\w+&NumEmpresa=" & emp & "&NumConductor=" & num & "$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinConductorQueCoincidaAvisa()
        Dim b = Pagina(32)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "NINGUNO " & S.NuevoId()}}, "BtnBuscarConductor")
        Assert.Null(b.Redireccion)
        Assert.Contains("alert(""No se Encontro Ningun Conductor"");", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 34))
        b.Abrir("conductores/listar_empresas_conductor.aspx?opcion=33")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
