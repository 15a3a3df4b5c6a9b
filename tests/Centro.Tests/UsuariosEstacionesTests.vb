' Part 036: the users of the service stations (TUsuariosRemoto): alta, the station list that leads
' to a station's users (opcion 1 baja, 2 consulta, 3 modificacion, 4 suspender/activar), the list of
' users found by name across stations, consulta and modificacion. All under option 112.
<Collection("sitio")>
Public Class UsuariosEstacionesTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/administracion/estaciones/usuariosestaciones/"
    Private Const Ruta As String = "/centro/" & Carpeta

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEstacion(nombre As String) As Integer
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 1000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, RFC, DireccionIP) Values(@p0, @p1, @p2, 'EST010101AAA', '10.0.0.1')", num, "S" & num, nombre)
        Return num
    End Function

    ' A station user; gives back its number.
    Private Function NuevoUsuarioRemoto(numEs As Integer, nombre As String, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TUsuariosRemoto(NumEs, Nombre, SobreNombre, Reportes, VentasManuales, EstadoOper, CodAccesoRem) " &
                            "Values(@p0, @p1, 'APODO', 1, 0, @p2, 'CLAVE9') Select @@IDENTITY", numEs, nombre, estado))
    End Function

    Private Function Bitacora(numUsuarioRemoto As Integer) As String
        Return CStr(S.Valor("Select Top 1 Descripcion From TBitacora Where NumUsuarioRemoto = @p0 Order By Folio Desc", numUsuarioRemoto))
    End Function

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    ' The n-th command link (__doPostBack target) of the grid row that starts with that number.
    Private Shared Function Fila(b As Navegador, num As Integer, Optional n As Integer = 1) As String
        Dim m = Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(?:(?!</tr>).)*?(?:__doPostBack\(&#39;([^&]*)&#39;(?:(?!</tr>).)*?){" & n & "}", RegexOptions.Singleline)
        Return m.Groups(1).Captures(n - 1).Value
    End Function

    <Fact>
    Public Sub AltaGuardaElUsuarioYSuBitacora()
        Dim es = NuevaEstacion("ALTA USUARIOS")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "alta_usuariosestaciones.aspx")
        b.Publicar(New Dictionary(Of String, String) From {
            {"CNombre", "ALTA " & es}, {"CSobreNombre", "NUEVO"}, {"CNumEs", CStr(es)}, {"CCodAccesoRem", "ACC77"}, {"ChkPermisos$1", "VentasManuales"}}, "BtnAceptar")
        Assert.Equal(Ruta & "listar_estaciones_usuarios.aspx?opcion=2", b.Redireccion)
        Dim num = CInt(S.Valor("Select NumUsuarioRemoto From TUsuariosRemoto Where NumEs = @p0", es))
        Assert.Equal("NUEVO|0|1|1|ACC77", CStr(S.Valor("Select SobreNombre + '|' + LTRIM(STR(Reportes)) + '|' + LTRIM(STR(VentasManuales)) + '|' + LTRIM(STR(EstadoOper)) + '|' + CodAccesoRem From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num)))
        Assert.Equal("Alta de Usuario Remoto: ALTA " & es, Bitacora(num))
    End Sub

    <Fact>
    Public Sub SinPrivilegioVuelveAlMenu()
        Dim b = Sesion(113)
        b.Abrir(Carpeta & "alta_usuariosestaciones.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "listar_estaciones_usuarios.aspx?opcion=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConsultaMuestraElUsuario()
        Dim es = NuevaEstacion("CONSULTA USUARIOS")
        Dim num = NuevoUsuarioRemoto(es, "CONSULTADO", 0)
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "consulta_usuarioestacion.aspx?tipo=1&NumEs=" & es & "&NumUsuarioRemoto=" & num)
        Assert.Equal("CONSULTADO", b.Texto("LNombre"))
        Assert.Equal(CStr(es), b.Texto("LNumEs"))
        Assert.Equal("CLAVE9", b.Texto("LCodAccesoRem"))
        Assert.Equal("SUSPENDIDO", b.Texto("LEstadoOper"))
        Assert.Matches("name=""ChkPermisos\$0""[^>]*checked", b.Html)
        Assert.DoesNotMatch("name=""ChkPermisos\$1""[^>]*checked", b.Html)
    End Sub

    <Fact>
    Public Sub ConsultaDeUsuarioInexistenteVaALaPaginaDeError()
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "consulta_usuarioestacion.aspx?tipo=1&NumEs=1&NumUsuarioRemoto=987654")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=164&ref=987654", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaDeEstacionesBuscaYLlevaALosUsuariosDeLaEstacion()
        Dim es = NuevaEstacion("BUSCA ESTACION " & Now.Ticks)
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_estaciones_usuarios.aspx?opcion=3")
        Assert.Equal("Selección de Estaciones para Modificacion de Usuarios", b.Texto("Titulo"))
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "S" & es}}, "BtnBuscar")
        Assert.Equal(1, Regex.Matches(b.Html, "__doPostBack\(&#39;DatosEstacion\$ctl\d+\$").Count)
        b.Publicar(Nothing, Fila(b, es), evento:=True)
        Assert.Equal(Ruta & "listar_usuariosestaciones.aspx?opcion=3&NumEs=" & es, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaDeEstacionesPaginaConservandoLaBusqueda()
        Dim marca = "PAGINA" & Now.Ticks
        Dim ultima As Integer
        For i = 1 To 21
            ultima = NuevaEstacion(marca & " " & i.ToString("00"))
        Next
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_estaciones_usuarios.aspx?opcion=2")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", marca}}, "BtnBuscar")
        Assert.DoesNotMatch("<td>" & ultima & "</td>", b.Html)
        b.Publicar(Nothing, Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">&gt;</a>").Groups(1).Value, evento:=True)
        Assert.Equal(1, Regex.Matches(b.Html, "<td>" & marca).Count)
        Assert.Matches("<td>" & ultima & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarUsuarioLlevaAlPrimeroQueCoincide()
        Dim es = NuevaEstacion("BUSCA USUARIO")
        Dim nombre = "BUSCADO " & es
        Dim num = NuevoUsuarioRemoto(es, nombre)
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_estaciones_usuarios.aspx?opcion=2")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", nombre}}, "BtnBuscarUsuario")
        Assert.Equal(Ruta & "listar_solo_usuariosestaciones.aspx?opcion=2&NumEs=" & es & "&NumUsuarioRemoto=" & num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("value=""" & nombre & """", b.Html)
        b.Publicar(Nothing, Fila(b, num, 2), evento:=True)
        Assert.Equal(Ruta & "consulta_usuarioestacion.aspx?tipo=2&NumEs=" & es & "&NumUsuarioRemoto=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarUsuarioSinCoincidenciaLoAvisa()
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_estaciones_usuarios.aspx?opcion=2")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "NADIE SE LLAMA ASI"}}, "BtnBuscarUsuario")
        Assert.Null(b.Redireccion)
        Assert.Contains("alert(""No se Encontro Ningun Conductor"")", b.Html)
    End Sub

    <Fact>
    Public Sub UsuariosDeLaEstacionPreguntaYDaDeBaja()
        Dim es = NuevaEstacion("BAJA USUARIOS")
        Dim num = NuevoUsuarioRemoto(es, "DE BAJA")
        Dim otro = NuevoUsuarioRemoto(es, "SE QUEDA")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_usuariosestaciones.aspx?opcion=1&NumEs=" & es)
        Assert.Equal("BAJA USUARIOS", b.Texto("CRazonSocial"))
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Contains("Esta seguro que desea eliminarlo ?", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Null(S.Valor("Select NumUsuarioRemoto From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num))
        Assert.Equal("Baja de Usuario Remoto: DE BAJA", Bitacora(num))
        Assert.DoesNotMatch("<tr>\s*<td>" & num & "</td>", b.Html)
        Assert.Matches("<tr>\s*<td>" & otro & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub UsuariosDeLaEstacionSuspendeYActiva()
        Dim es = NuevaEstacion("SUSPENDE USUARIOS")
        Dim num = NuevoUsuarioRemoto(es, "SUSPENDIBLE")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_usuariosestaciones.aspx?opcion=4&NumEs=" & es)
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Contains("Seguro que quiere Suspender a SUSPENDIBLE", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Usuario Remoto Suspendido"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num)))
        Assert.Equal("Susp de Usuario Remoto: SUSPENDIBLE", Bitacora(num))
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td>" & num & "</td>", b.Html)
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Contains("Seguro que quiere Activar a SUSPENDIBLE", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(1, CInt(S.Valor("Select EstadoOper From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num)))
        Assert.Equal("Activar de Usuario Remoto: SUSPENDIBLE", Bitacora(num))
    End Sub

    <Fact>
    Public Sub UsuariosDeLaEstacionLlevanAModificarYAAlta()
        Dim es = NuevaEstacion("IR USUARIOS")
        Dim num = NuevoUsuarioRemoto(es, "A MODIFICAR")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_usuariosestaciones.aspx?opcion=3&NumEs=" & es)
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Equal(Ruta & "modifica_usuarioestacion.aspx?tipo=1&NumEs=" & es & "&NumUsuarioRemoto=" & num, b.Redireccion)
        b.Abrir(Carpeta & "listar_usuariosestaciones.aspx?opcion=3&NumEs=" & es)
        b.Publicar(Nothing, "BtnAlta")
        Assert.Equal(Ruta & "alta_usuariosestaciones.aspx?NumEs=" & es, b.Redireccion)
    End Sub

    <Fact>
    Public Sub UsuarioDeEstacionInexistenteVaALaPaginaDeError()
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_usuariosestaciones.aspx?opcion=2&NumEs=987654")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=160&ref=987654", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaPorNombreSuspendeYLlevaASuEstacion()
        Dim es = NuevaEstacion("SOLO USUARIOS")
        Dim nombre = "SOLO " & es
        Dim num = NuevoUsuarioRemoto(es, nombre)
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_solo_usuariosestaciones.aspx?opcion=4")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", nombre}}, "BtnBuscarUsuario")
        b.Publicar(Nothing, Fila(b, num, 2), evento:=True)
        Assert.Contains("Seguro que quiere Suspender a " & nombre, b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Usuario Remoto Suspendido"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num)))
        Assert.Equal("Susp de Usuario Remoto: " & nombre, CStr(S.Valor("Select Top 1 Descripcion From TBitacora Where NumUsuarioRemoto = @p0 And NumEs = @p1 Order By Folio Desc", num, es)))
        b.Publicar(Nothing, Fila(b, num, 1), evento:=True)
        Assert.Equal(Ruta & "listar_usuariosestaciones.aspx?opcion=4&NumEs=" & es & "&NumUsuarioRemoto=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaPorNombreDaDeBaja()
        Dim es = NuevaEstacion("SOLO BAJA")
        Dim nombre = "SOLOBAJA " & es
        Dim num = NuevoUsuarioRemoto(es, nombre)
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_solo_usuariosestaciones.aspx?opcion=1")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", nombre}}, "BtnBuscarUsuario")
        b.Publicar(Nothing, Fila(b, num, 2), evento:=True)
        Assert.Contains("Esta seguro que desea eliminarlo ?", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Null(S.Valor("Select NumUsuarioRemoto From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num))
        Assert.Equal("Baja de Usuario Remoto: " & nombre, Bitacora(num))
        Assert.DoesNotMatch("<tr>\s*<td>" & num & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ModificacionGuardaYVuelveALaLista()
        Dim es = NuevaEstacion("MODIFICA USUARIOS")
        Dim es2 = NuevaEstacion("MODIFICA DESTINO")
        Dim num = NuevoUsuarioRemoto(es, "ANTES")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "modifica_usuarioestacion.aspx?tipo=2&NumEs=" & es & "&NumUsuarioRemoto=" & num)
        Assert.Contains("value=""ANTES""", b.Html)
        Assert.Matches("<option selected=""selected"" value=""" & es & """>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CNombre", "DESPUES"}, {"CNumEs", CStr(es2)}, {"CEstadoOper", "0"}, {"ChkPermisos$1", "VentasManuales"}}, "BtnAceptar")
        Assert.Equal(Ruta & "listar_solo_usuariosestaciones.aspx?opcion=3&NumEs=" & es2, b.Redireccion)
        Assert.Equal("DESPUES|" & es2 & "|0|1|1", CStr(S.Valor("Select Nombre + '|' + LTRIM(STR(NumEs)) + '|' + LTRIM(STR(EstadoOper)) + '|' + LTRIM(STR(Reportes)) + '|' + LTRIM(STR(VentasManuales)) From TUsuariosRemoto Where NumUsuarioRemoto = @p0", num)))
        Assert.Equal("Modif de Usuario Remoto: DESPUES", Bitacora(num))
    End Sub

    <Fact>
    Public Sub ListaPorNombreVuelveConLaBusquedaDos()
        Dim es = NuevaEstacion("BUSCA DOS")
        Dim con = NuevoUsuarioRemoto(es, "AAA CON 2")
        Dim sin = NuevoUsuarioRemoto(es, "AAA SIN DOS")
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "listar_solo_usuariosestaciones.aspx?opcion=2")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "2"}}, "BtnBuscarUsuario")
        b.Abrir(Carpeta & "listar_solo_usuariosestaciones.aspx?opcion=2")
        Assert.Contains("value=""2""", b.Html)
        Assert.Matches("<tr[^>]*>\s*<td>" & con & "</td>", b.Html)
        Assert.DoesNotMatch("<tr[^>]*>\s*<td>" & sin & "</td>", b.Html)
    End Sub
End Class
