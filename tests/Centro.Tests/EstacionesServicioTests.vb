Imports System.Net

' Part 028: service stations (alta, baja/consulta/modificacion lists, consulta, modificacion) and
' the update of a station's connection IP, which asks the station-IP site (setting SitioVellaro,
' answered here by a listener on this machine).
<Collection("sitio")>
Public Class EstacionesServicioTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/administracion/estaciones/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A new station (number, name); FechaConexion Nothing keeps the column's default (now).
    Private Function NuevaEstacion(nombre As String, Optional fechaConexion As Object = Nothing) As Integer
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 1000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, Direccion, Colonia, Ciudad, Estado, CodigoPostal, Telefono, Fax, RFC, DireccionIP, Puerto, DirIPConexion) " &
                "Values(@p0, @p1, @p2, 'CALLE 5', 'CENTRO', 'MONTERREY', 19, '64000', '555-10', '555-11', 'EST010101AAA', '10.0.0.1', '80', '10.0.0.1')", num, "S" & num, nombre)
        If fechaConexion IsNot Nothing Then S.Valor("Update TEstaciones Set FechaConexion = @p0 Where NumEs = @p1", fechaConexion, num)
        Return num
    End Function

    Private Function Bitacora(num As Integer) As String
        Return CStr(S.Valor("Select Top 1 Descripcion From TBitacora Where NumEs = @p0 Order By Folio Desc", num))
    End Function

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    ' The row's command link (__doPostBack target) of the station in the list.
    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Dim m = Regex.Match(b.Html, "<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline)
        Return m.Groups(1).Value
    End Function

    <Fact>
    Public Sub AltaGuardaLaEstacion()
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 1000) + 1 From TEstaciones"))
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "alta_estacion.aspx")
        b.Publicar(New Dictionary(Of String, String) From {
            {"CNumEs", CStr(num)}, {"CRazonSocial", "ESTACION ALTA " & num}, {"CSiglas", "EA"}, {"CDireccion", "AV 1"},
            {"CColonia", "COL"}, {"CCiudad", "SALTILLO"}, {"CEstado", "5"}, {"CCodigoPostal", "25000"}, {"CRFC", "EAL010101AAA"},
            {"CTelefono", "844-1"}, {"CFax", "844-2"}, {"CDireccionIP", "10.1.1.1"}, {"CPuerto", "8080"}, {"CDirIPConexion", "10.1.1.2"}}, "BtnAceptar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal("SALTILLO|5|8080|10.1.1.2", CStr(S.Valor("Select Ciudad + '|' + LTRIM(STR(Estado)) + '|' + Puerto + '|' + DirIPConexion From TEstaciones Where NumEs = @p0", num)))
        Assert.Equal("Alta de Estacion: ESTACION ALTA " & num, Bitacora(num))
    End Sub

    <Fact>
    Public Sub AltaCancelarVuelveAlMenu()
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "alta_estacion.aspx")
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BajaPreguntaYEliminaLaEstacion()
        Dim num = NuevaEstacion("BAJA VIEJA", New DateTime(2020, 1, 1))
        Dim b = Sesion(111)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=111")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "BAJA VIEJA"}}, "BtnBuscar")
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Contains("Esta seguro que desea eliminarlo ?", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Null(S.Valor("Select NumEs From TEstaciones Where NumEs = @p0", num))
        Assert.Equal("Baja de Estacion: BAJA VIEJA", Bitacora(num))
        Assert.DoesNotContain("<td>" & num & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub BajaNoSeOfreceConActividadDelUltimoMes()
        Dim num = NuevaEstacion("BAJA RECIENTE")
        Dim b = Sesion(111)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=111")
        Assert.Equal("Selección de Estaciones de Servicio para Baja", b.Texto("Titulo"))
        Assert.Matches("<td>" & num & "</td>.*?<td class=""aspNetDisabled""[^>]*><a class=""aspNetDisabled"">", b.Html)
    End Sub

    <Fact>
    Public Sub ListaSinPrivilegioVuelveAlMenu()
        Dim b = Sesion(113)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=111")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=5")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BajaSoloConLaOpcionDeBaja()
        Dim num = NuevaEstacion("SIN BAJA", New DateTime(2020, 1, 1))
        Dim b = Sesion(113)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=91")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "SIN BAJA"}}, "BtnBuscar")
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.NotNull(S.Valor("Select NumEs From TEstaciones Where NumEs = @p0", num))
    End Sub

    <Fact>
    Public Sub ListaLlevaAConsultaModificacionYAlta()
        Dim num = NuevaEstacion("LISTA IR")
        Dim b = Sesion(112, 113)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=113")
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Equal("/centro/jalvero/administracion/estaciones/consulta_estacion.aspx?NumEs=" & num, b.Redireccion)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=112")
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Equal("/centro/jalvero/administracion/estaciones/modifica_estacion.aspx?NumEs=" & num, b.Redireccion)
        b.Abrir(Carpeta & "listar_estaciones.aspx?opcion=112")
        b.Publicar(Nothing, "BtnAlta")
        Assert.Equal("/centro/jalvero/administracion/estaciones/alta_estacion.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConsultaMuestraLaEstacionConSuEstado()
        Dim num = NuevaEstacion("GAS & CIA <NORTE>")
        Dim b = Sesion(113)
        b.Abrir(Carpeta & "consulta_estacion.aspx?NumEs=" & num)
        Assert.Equal("GAS & CIA <NORTE>", b.Texto("CRazonSocial"))
        Assert.DoesNotContain("<NORTE>", b.Html)
        Assert.Equal("NUEVO LEON", b.Texto("CEstado"))
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConsultaDeEstacionInexistenteVaALaPaginaDeError()
        Dim b = Sesion(113)
        b.Abrir(Carpeta & "consulta_estacion.aspx?NumEs=987654")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=18&ref=987654", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ModificacionGuardaLosCambios()
        Dim num = NuevaEstacion("MODIFICA", New DateTime(2020, 1, 1))
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "modifica_estacion.aspx?NumEs=" & num)
        Assert.Contains("value=""MODIFICA""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", "MODIFICADA"}, {"CEstado", "7"}, {"COpciones", "1000000000"}}, "BtnAceptar")
        Assert.Equal("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112", b.Redireccion)
        Assert.Equal("MODIFICADA|7|1000000000", CStr(S.Valor("Select RazonSocial + '|' + LTRIM(STR(Estado)) + '|' + Opciones From TEstaciones Where NumEs = @p0", num)))
        Assert.Equal("Modif de Estacion: MODIFICADA", Bitacora(num))
    End Sub

    <Fact>
    Public Sub ModificarNumeroConActividadPideConfirmacion()
        Dim num = NuevaEstacion("CAMBIA NUMERO")
        Dim nuevo = num + 500
        Dim b = Sesion(112)
        b.Abrir(Carpeta & "modifica_estacion.aspx?NumEs=" & num)
        b.Publicar(New Dictionary(Of String, String) From {{"CNumEs", CStr(nuevo)}}, "BtnAceptar")
        Assert.Contains("a estado teniendo Actividad", b.Html)
        Assert.NotNull(S.Valor("Select NumEs From TEstaciones Where NumEs = @p0", num))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112", b.Redireccion)
        Assert.Equal("CAMBIA NUMERO", CStr(S.Valor("Select RazonSocial From TEstaciones Where NumEs = @p0", nuevo)))
        Assert.Null(S.Valor("Select NumEs From TEstaciones Where NumEs = @p0", num))
    End Sub

    ' Answers dame_ip_estacion.aspx the way the station-IP site does, for one station only.
    Private Shared Function SitioVellaro(num As Integer, ip As String) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:18028/selvoto/")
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
                    Dim r = Text.Encoding.ASCII.GetBytes(If(c.Request.QueryString("NumEs") = CStr(num), "Direccion:" & ip, "Estacion no registrada"))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    <Fact>
    Public Sub ActualizarIpLaTraeDelSitioYLaGuarda()
        Dim num = NuevaEstacion("IP NUEVA")
        Using l = SitioVellaro(num, "192.168.7.9")
            Dim b = Sesion(112)
            b.Abrir("jalvero/operacion/ventascombustibles/actualizar_ip_estacion.aspx?NumEs=" & num)
            Assert.Equal("IP NUEVA", b.Texto("LRazonSocial"))
            b.Publicar(Nothing, "BtnBuscarEnVellaro")
            Assert.StartsWith("Direccion IP obtenida de VELLARO a las ", b.Texto("LMensaje"))
            Assert.Contains("value=""192.168.7.9""", b.Html)
            b.Publicar(Nothing, "BtnAceptar")
            Assert.Equal("/centro/jalvero/operacion/ventascombustibles/estaciones_disponibles.aspx", b.Redireccion)
        End Using
        Assert.Equal("192.168.7.9", CStr(S.Valor("Select DirIPConexion From TEstaciones Where NumEs = @p0", num)))
        Assert.Equal("Act. IP de Estacion: 192.168.7.9", Bitacora(num))
    End Sub

    <Fact>
    Public Sub ActualizarIpSinRespuestaValidaLoAvisa()
        Dim num = NuevaEstacion("IP SIN RESPUESTA")
        Using l = SitioVellaro(num + 1, "192.168.7.10")
            Dim b = Sesion(112)
            b.Abrir("jalvero/operacion/ventascombustibles/actualizar_ip_estacion.aspx?NumEs=" & num)
            b.Publicar(Nothing, "BtnBuscarEnVellaro")
            Assert.Equal("No se pudo obtener una IP valida del sitio de Vellaro", b.Texto("LMensaje"))
            Assert.Contains("value=""10.0.0.1""", b.Html)
        End Using
    End Sub
End Class
