Imports System.Net

' 020: the identifier (tag) lookup page: a tag typed or read at the terminal, looked up in
' TIdentificadores and in the table of its owner, and asked of every service station.
<Collection("sitio")>
Public Class IdentificadoresTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/consultas/identificadores/identificadores.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Etiqueta(localizacion As Integer) As String
        Dim id = S.NuevoId("C1").PadLeft(16, "0"c)
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, @p1, 0)", id, localizacion)
        Return id
    End Function

    Private Function Empresa(nombre As String, estado As Integer) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, EstadoOper) Values(@p0, 'SIG', 'R', @p1) Select @@IDENTITY", nombre, estado))
    End Function

    ' A session of a user holding no option but the sign-in one (the page asks for none).
    Private Function Buscar(identificador As String) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaIden", identificador}}, "BtnBuscar")
        Return b
    End Function

    <Fact>
    Public Sub BuscarConductorMuestraSusDatosYSuEmpresa()
        Dim tag = Etiqueta(5)
        Dim num = Empresa("EMPRESA " & tag, 0)
        S.Valor("Insert TConductores(NumEmpresa, Identificador, Nombre, SobreNombre, EstadoOper) Values(@p0, @p1, 'MARIO LOPEZ', 'MARIO', 1)", num, tag)
        Dim b = Buscar(tag)
        Assert.Equal("Datos del Conductor", b.Texto("Datos"))
        Assert.Equal(tag, b.Texto("LIdentificador"))
        Assert.Equal("MARIO LOPEZ|MARIO|ACTIVO", b.Texto("LNombre") & "|" & b.Texto("LSobreNombre") & "|" & b.Texto("LEstadoOper"))
        Assert.Equal("EMPRESA " & tag & "|SIG", b.Texto("LRazonSocial") & "|" & b.Texto("LSiglas"))
        Assert.Matches("<span id=""LEstadoOperEmp"" style=""color:Red;"">SUSPENDIDO</span>", b.Html)
    End Sub

    ' A driver whose company row is missing is still shown as a driver.
    <Fact>
    Public Sub ConductorSinEmpresaSeMuestraComoConductor()
        Dim tag = Etiqueta(5)
        S.Valor("Insert TConductores(NumEmpresa, Identificador, Nombre, SobreNombre, EstadoOper) Values(-1, @p0, 'SIN EMPRESA', 'SE', 1)", tag)
        Dim b = Buscar(tag)
        Assert.Equal("Datos del Conductor", b.Texto("Datos"))
        Assert.Equal("SIN EMPRESA|ACTIVO", b.Texto("LNombre") & "|" & b.Texto("LEstadoOper"))
    End Sub

    <Fact>
    Public Sub LeerTomaLaEtiquetaDeLaTerminalYBuscaElVehiculo()
        Dim tag = Etiqueta(6)
        Dim num = Empresa("FLOTILLA " & tag, 1)
        S.Valor("Insert TVehiculos(NumEmpresa, Identificador, Descripcion, Placas, EstadoOper) Values(@p0, @p1, 'TORTON', 'XYZ-9', 0)", num, tag)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91), tag)
        b.Abrir(Pagina)
        b.Publicar(Nothing, "BtnLeer")
        Assert.Contains("value=""" & tag & """", b.Html)
        Assert.Equal("Datos del Vehiculo", b.Texto("Datos"))
        Assert.Equal("No. Economico: |XYZ-9", b.Texto("SobrePlacas") & "|" & b.Texto("LSobreNombre"))
        Assert.Matches("<span id=""LEstadoOper"" style=""color:Red;"">SUSPENDIDO</span>", b.Html)
        Assert.Equal("FLOTILLA " & tag, b.Texto("LRazonSocial"))
    End Sub

    <Fact>
    Public Sub ElUltimoDueñoEncontradoGanaYOcultaLaEmpresa()
        Dim tag = Etiqueta(7)
        S.Valor("Insert TConductores(NumEmpresa, Identificador, Nombre, SobreNombre, EstadoOper) Values(@p0, @p1, 'CONDUCTOR', 'C', 1)", Empresa("E " & tag, 1), tag)
        S.Valor("Insert TUsuarios(Identificador, Nombre, SobreNombre, EstadoOper) Values(@p0, 'USUARIA', 'USU', 1)", tag)
        Dim b = Buscar(tag)
        Assert.Equal("Datos del Usuario", b.Texto("Datos"))
        Assert.Equal("USUARIA", b.Texto("LNombre"))
        Assert.DoesNotContain("id=""LRazonSocial""", b.Html)
    End Sub

    <Fact>
    Public Sub EtiquetaQueNoEsDeUnDueñoDiceDondeSeEncuentra()
        Dim b = Buscar(Etiqueta(1))
        Assert.Contains("alert(""Identificador se encuentra: EN CENTRO"");", b.Html)
        Assert.DoesNotContain("id=""Datos""", b.Html)
    End Sub

    <Fact>
    Public Sub EtiquetaInexistenteNoSeEncuentra()
        Dim b = Buscar("FFFF" & S.NuevoId("C1"))
        Assert.Contains("alert(""Identificador no Encontrado"");", b.Html)
        Assert.DoesNotContain("id=""Datos""", b.Html)
    End Sub

    <Fact>
    Public Sub SinUsuarioDeLaSesionVaAlMenuClasico()
        Dim b = New Navegador(S)
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub

    ' A station's site on this machine that answers only its centre page, with the tag it was asked.
    Private Shared Function SitioEstacion(puerto As Integer) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & puerto & "/centro/jalvero/consultas/identificadores/")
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
                    Dim r = Text.Encoding.ASCII.GetBytes("CONOCIDO " & c.Request.QueryString("identificador"))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    <Fact>
    Public Sub BuscarEnEstacionesPreguntaACadaUna()
        Dim puerto = New Random().Next(20000, 30000)
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 2000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, DirIPConexion) Values(@p0, @p1, 'ESTACION', @p2)", num, "ID" & num, "127.0.0.1:" & puerto)
        Using l = SitioEstacion(puerto)
            Dim b = Buscar("ABCD")
            b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaIden", "ABCD"}}, "BtnBuscarEnCentrosSelvoto")
            Assert.Matches("<td>" & num & "</td><td>ID" & num & "</td><td>NO SE PUDO CONECTAR</td><td>CONOCIDO ABCD</td><td>127.0.0.1:" & puerto & "</td>", b.Html)
        End Using
    End Sub
End Class
