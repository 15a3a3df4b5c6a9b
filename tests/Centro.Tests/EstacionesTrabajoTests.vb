' 033: workstations (jalvero/configuracion/estaciontrabajo): add one (alta_estacion_trabajo) and show,
' modify or delete one (estacion_trabajo). Both end at listar_estaciones_trabajo.aspx, a page no part holds.
<Collection("sitio")>
Public Class EstacionesTrabajoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/configuracion/estaciontrabajo/"
    Private Const Lista As String = "/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' Signs in a new workstation (adapter adap) with a new user holding option 91; gives back the user's key.
    Private Function Entrar(b As Navegador, Optional adap As String = Nothing, Optional opcion As Integer = 91) As String
        Dim usuario = S.NuevoUsuario(opcion)
        b.Entrar(If(adap, S.NuevoId("81")), usuario)
        Return usuario
    End Function

    Private Function NuevaSerie(centro As Integer, descripcion As String) As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie) Values(@p0, @p1, 7) Select @@IDENTITY", centro, descripcion))
    End Function

    Private Function NuevaEstacion(centro As Integer, descripcion As String, serie1 As Integer, serie2 As Integer) As Integer
        Return CInt(S.Valor("Insert TEstacionesTrabajo(Identificador, NumCentro, Descripcion, NumSerie1, NumSerie2) Values(@p0, @p1, @p2, @p3, @p4) Select @@IDENTITY",
                            S.NuevoId("81"), centro, descripcion, serie1, serie2))
    End Function

    Private Function CentroDe(adap As String) As Integer
        Return CInt(S.Valor("Select NumCentro From TEstacionesTrabajo Where Identificador = @p0", adap))
    End Function

    Private Function Bitacora(num As Integer) As String
        Return CStr(S.Valor("Select Top 1 Descripcion From TBitacora Where NumEstacionTrabajo = @p0 Order By Folio Desc", num))
    End Function

    ' The options of a select, as value list.
    Private Shared Function Opciones(b As Navegador, id As String) As String()
        Dim sel = Regex.Match(b.Html, "<select[^>]*id=""" & id & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        Return Regex.Matches(sel.Groups(1).Value, "value=""([^""]*)""").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub AltaGuardaLaEstacionYLaBitacora()
        Dim s1 = NuevaSerie(1, "ALTA1"), s2 = NuevaSerie(1, "ALTA2")
        Dim ident = S.NuevoId("81"), b As New Navegador(S)
        Dim usuario = Entrar(b)
        b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
        Assert.Contains(CStr(s1), Opciones(b, "CSerie1"))
        b.Publicar(New Dictionary(Of String, String) From {
            {"CIdentificador", ident}, {"CDescripcion", "CAJA " & ident}, {"CSerie1", CStr(s1)}, {"CSerie2", CStr(s2)}}, "BtnAceptar")
        Assert.Equal(Lista & "?idenvalidar=" & usuario & "&adaptador=" & ident, b.Redireccion)
        Dim num = CInt(S.Valor("Select NumEstacionTrabajo From TEstacionesTrabajo Where Identificador = @p0", ident))
        Assert.Equal("1|CAJA " & ident & "|" & s1 & "|" & s2,
                     CStr(S.Valor("Select LTRIM(STR(NumCentro)) + '|' + Descripcion + '|' + LTRIM(STR(NumSerie1)) + '|' + LTRIM(STR(NumSerie2)) From TEstacionesTrabajo Where NumEstacionTrabajo = @p0", num)))
        Assert.Equal("Alta Estacion Trabajo: CAJA " & ident, Bitacora(num))
    End Sub

    <Fact>
    Public Sub AltaCambiarCentroCargaSusSeries()
        Dim centro = CInt(S.Valor("Select MAX(NumCentro) + 1 From TCentrosSelvoto"))
        S.Valor("Insert TCentrosSelvoto(NumCentro, Siglas, RazonSocial) Values(@p0, 'SUR', 'CENTRO SUR')", centro)
        Try
            Dim propia = NuevaSerie(centro, "SUR"), ajena = NuevaSerie(1, "NORTE")
            Dim b As New Navegador(S)
            Entrar(b)
            b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
            b.Publicar(New Dictionary(Of String, String) From {{"CNumCentro", CStr(centro)}}, "CNumCentro", evento:=True)
            For Each combo In {"CSerie1", "CSerie2"}
                Assert.Contains(CStr(propia), Opciones(b, combo))
                Assert.Contains("0", Opciones(b, combo))
                Assert.DoesNotContain(CStr(ajena), Opciones(b, combo))
            Next
        Finally
            S.Valor("Delete From TCentrosSelvoto Where NumCentro = @p0", centro)
        End Try
    End Sub

    ' Each series chosen leaves the other list; "NINGUNA" (series 0) stays in both.
    <Fact>
    Public Sub AltaCadaSerieSaleDeLaOtraLista()
        Dim s1 = NuevaSerie(1, "UNO"), s2 = NuevaSerie(1, "DOS")
        Dim b As New Navegador(S)
        Entrar(b)
        b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CSerie1", CStr(s1)}}, "CSerie1", evento:=True)
        Assert.DoesNotContain(CStr(s1), Opciones(b, "CSerie2"))
        b.Publicar(New Dictionary(Of String, String) From {{"CSerie2", CStr(s2)}}, "CSerie2", evento:=True)
        Assert.DoesNotContain(CStr(s2), Opciones(b, "CSerie1"))
        Assert.Matches("<option selected=""selected"" value=""" & s1 & """>UNO", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CSerie1", "0"}}, "CSerie1", evento:=True)
        Assert.Contains("0", Opciones(b, "CSerie2"))
        Assert.Contains(CStr(s1), Opciones(b, "CSerie2"))
    End Sub

    ' The key reader is asked through ObtenerCadenaLID, which here answers no adapter: the box is emptied.
    <Fact>
    Public Sub AltaLeerSinAdaptadorVaciaElIdentificador()
        Dim b As New Navegador(S)
        Entrar(b)
        b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", "123"}}, "BtnLeer")
        Assert.Matches("<input type=""text"" maxlength=""16"" name=""CIdentificador"" id=""CIdentificador"" />", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarYSalirVanALaLista()
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Entrar(b, adap)
        b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal(Lista, b.Redireccion)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & NuevaEstacion(CentroDe(adap), "SALIR", 0, 0))
        b.Publicar(Nothing, "BtnSalir2")
        Assert.Equal(Lista, b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinOpcion91VuelveAlMenu()
        Dim b As New Navegador(S)
        Entrar(b, opcion:=92)
        b.Abrir(Carpeta & "alta_estacion_trabajo.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConsultaMuestraLaEstacionSinLaOtraSerie()
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Entrar(b, adap)
        Dim centro = CentroDe(adap)
        Dim s1 = NuevaSerie(centro, "CONS1"), s2 = NuevaSerie(centro, "CONS2")
        Dim num = NuevaEstacion(centro, "MOSTRADOR", s1, s2)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & num)
        Assert.Equal("MOSTRADOR", b.Texto("LDescripcion"))
        Assert.Equal("CONS1         7", b.Texto("LSerie1"))
        Assert.Equal("CONS2         7", b.Texto("LSerie2"))
        Assert.Equal(CStr(S.Valor("Select Siglas From TCentrosSelvoto Where NumCentro = @p0", centro)), b.Texto("LSiglas"))
        Assert.Equal(CStr(S.Valor("Select RazonSocial From TCentrosSelvoto Where NumCentro = @p0", centro)), b.Texto("LRazonSocialCentro"))
        b.Publicar(Nothing, "BtnModificar")
        Assert.DoesNotContain(CStr(s2), Opciones(b, "CSerie1"))
        Assert.DoesNotContain(CStr(s1), Opciones(b, "CSerie2"))
        Assert.Matches("<option selected=""selected"" value=""" & s1 & """>", b.Html)
    End Sub

    ' A workstation signed in at index.aspx has no series (0): the page shows NINGUNA.
    <Fact>
    Public Sub ConsultaDeLaEstacionPropiaSinSeries()
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Entrar(b, adap)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & CStr(S.Valor("Select NumEstacionTrabajo From TEstacionesTrabajo Where Identificador = @p0", adap)))
        Assert.Equal(adap, b.Texto("LIdentificador").Trim())
        Assert.Equal("NINGUNA         0", b.Texto("LSerie1"))
    End Sub

    <Fact>
    Public Sub ConsultaDeEstacionInexistenteVaALaPaginaDeError()
        Dim b As New Navegador(S)
        Entrar(b)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=987654")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=173", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ModificarGuardaLosCambiosYLaBitacora()
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Dim usuario = Entrar(b, adap)
        Dim centro = CentroDe(adap)
        Dim s1 = NuevaSerie(centro, "MOD1"), s2 = NuevaSerie(centro, "MOD2")
        Dim num = NuevaEstacion(centro, "ANTES", s1, 0)
        Dim ident = S.NuevoId("09")
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & num)
        b.Publicar(Nothing, "BtnModificar")
        Assert.Contains("value=""ANTES""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", ident}, {"CDescripcion", "DESPUES"}, {"CSerie2", CStr(s2)}}, "BtnGuardar")
        Assert.Equal(Lista & "?idenvalidar=" & usuario & "&adaptador=" & ident, b.Redireccion)
        Assert.Equal(ident & "|DESPUES|" & s1 & "|" & s2,
                     CStr(S.Valor("Select Identificador + '|' + Descripcion + '|' + LTRIM(STR(NumSerie1)) + '|' + LTRIM(STR(NumSerie2)) From TEstacionesTrabajo Where NumEstacionTrabajo = @p0", num)))
        Assert.Equal("Modif. Estacion Trabajo: DESPUES", Bitacora(num))
    End Sub

    <Fact>
    Public Sub ModificarCambiarCentroYSerieRecargaLasListas()
        Dim centro = CInt(S.Valor("Select MAX(NumCentro) + 1 From TCentrosSelvoto"))
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Entrar(b, adap)
        S.Valor("Insert TCentrosSelvoto(NumCentro, Siglas, RazonSocial) Values(@p0, 'OTRO', 'CENTRO OTRO')", centro)
        Try
            Dim a = NuevaSerie(centro, "OTRA A"), c = NuevaSerie(centro, "OTRA C")
            b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & NuevaEstacion(CentroDe(adap), "CAMBIA", 0, 0))
            b.Publicar(Nothing, "BtnModificar")
            b.Publicar(New Dictionary(Of String, String) From {{"CNumCentro", CStr(centro)}}, "CNumCentro", evento:=True)
            Assert.Contains(CStr(a), Opciones(b, "CSerie2"))
            b.Publicar(New Dictionary(Of String, String) From {{"CSerie1", CStr(a)}}, "CSerie1", evento:=True)
            Assert.Equal({"0", CStr(c)}, Opciones(b, "CSerie2").Where(Function(v) v = "0" OrElse v = CStr(a) OrElse v = CStr(c)).ToArray())
        Finally
            S.Valor("Delete From TCentrosSelvoto Where NumCentro = @p0", centro)
        End Try
    End Sub

    <Fact>
    Public Sub EliminarPreguntaYBorraLaEstacion()
        Dim b As New Navegador(S)
        Dim adap = S.NuevoId("81")
        Entrar(b, adap)
        Dim num = NuevaEstacion(CentroDe(adap), "PARA BORRAR", 0, 0)
        b.Abrir(Carpeta & "estacion_trabajo.aspx?NumEstacionTrabajo=" & num)
        b.Publicar(Nothing, "BtnEliminar2")
        Assert.Contains("Seguro que quiere Eliminar la Estacion de Trabajo: PARA BORRAR?", b.Html)
        Assert.NotNull(S.Valor("Select NumEstacionTrabajo From TEstacionesTrabajo Where NumEstacionTrabajo = @p0", num))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.StartsWith(Lista & "?idenvalidar=", b.Redireccion)
        Assert.Null(S.Valor("Select NumEstacionTrabajo From TEstacionesTrabajo Where NumEstacionTrabajo = @p0", num))
        Assert.Equal("Elimino Estacion Trabajo: PARA BORRAR", Bitacora(num))
    End Sub
End Class
