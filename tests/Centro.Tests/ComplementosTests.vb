' Outside libraries through the pages that use them: Crystal (006 reporte_remotogas), ADODB (006
' reportes_remotogas menu), FileSystemObject (069 exportar_id), msgBox (068 listar_conductores_remoto).
<Collection("sitio")>
Public Class ComplementosTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub ElReporteMuestraSusParametros()
        Dim b As New Navegador(S)
        b.Abrir("remotogas/reportesremotogas/reporte_remotogas.aspx?TipoReporte=0&NumCentro=3&NumEs=7&FechaInicial=01/02/2024&FechaFinal=05/02/2024&TipoEmpresa=1,2")
        Assert.Contains("repgas/mov_diarios.rpt", b.Html)
        Assert.Contains("<th>NumEs</th><td>7</td>", b.Html)
        Assert.Contains("<th>TipoEmpresa</th><td>1, 2</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ElMenuSeArmaConLasOpcionesDelUsuario()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63, 41, 97))
        b.Abrir("BD.aspx")
        b.Abrir("remotogas/reportesremotogas/reportes_remotogas.aspx")
        Assert.Contains("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;", b.Html)
        Assert.Contains("text=Exportar ID;", b.Html)
        Assert.DoesNotContain("listar_empresas.aspx?opcion=11", b.Html)
    End Sub

    ' A user with no option left: the menu's outer join gives one row with no option, which sets no flag.
    <Fact>
    Public Sub ElMenuSeArmaSinOpciones()
        Dim id = S.NuevoUsuario(91)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), id)
        b.Abrir("BD.aspx")
        S.Valor("Delete From TOpcionesAut Where NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = @p0)", id)
        b.Abrir("remotogas/reportesremotogas/reportes_remotogas.aspx")
        Assert.Contains("/centro/design/radeccentro2.gif", b.Html)
        Assert.DoesNotContain("listar_usuarios.aspx?opcion=41", b.Html)
    End Sub

    <Fact>
    Public Sub ExportarIdEscribeElArchivo()
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values('EXPORTA', 'EXP', 'EXP010101AAA') Select @@IDENTITY")
        Dim idc = S.NuevoId("C5")
        Dim conductor = S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre) Values(@p0, 0, @p1, 'CONDUCTOR', 'C') Select @@IDENTITY", empresa, idc)
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId, NumProp, Firma) Values(@p0, 0, 5, @p1, 123)", idc, conductor)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 97))
        b.Abrir("jalvero/operacion/exportarid/exportar_id.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresasAut", CStr(empresa)}}, "BtnAceptar")
        Assert.Contains("exporta_id.txt", b.Html)
        Assert.Matches(idc & ",\d*,\s*123", b.Abrir("temporales/exporta_id.txt"))
    End Sub

    <Fact>
    Public Sub SuspenderConductorPreguntaYAvisa()
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, CodAccesoRem) Values('REMOTA', 'REM', 'REM010101AAA', 'clave') Select @@IDENTITY")
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'D1', 'cd') Select @@IDENTITY", empresa)
        Dim conductor = S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre) Values(@p0, @p1, @p2, 'JUAN', 'J') Select @@IDENTITY", empresa, depto, S.NuevoId("C1"))
        Dim b As New Navegador(S)
        Dim pagina = "remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=33"
        b.Abrir(pagina & "&Bandera=1&CRFC=REM010101AAA&CCodAccesoRem=clave")
        b.Abrir(pagina & "&Bandera=2&CDepto=" & depto & "&CCodAccesoRemDepto=cd")
        Dim fila = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosConductor[^&]*)&#39;|__doPostBack\('(DatosConductor[^']*)'")
        b.Publicar(Nothing, fila.Groups(1).Value & fila.Groups(2).Value, evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Suspender a este Conductor"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TConductores Where NumConductor = @p0", conductor)))
        Assert.Contains("alert(""Conductor Suspendido"")", b.Html)
    End Sub
End Class
