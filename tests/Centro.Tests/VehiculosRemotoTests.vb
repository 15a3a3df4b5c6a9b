' Part 009: the remote (company) vehicle pages under remoto/vehiculosremoto/: the menu, a vehicle's
' budget (presupuesto, read through ODBC) and a vehicle's change (modifica). A company signs in on
' modifica with Bandera=1 (RFC, access code), its department with Bandera=2.
<Collection("sitio")>
Public Class VehiculosRemotoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "remoto/vehiculosremoto/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with two departments and a vehicle in the first; gives back (company, depto, depto2, vehicle, RFC).
    Private Function NuevaEmpresa() As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Vehiculo As Integer, Rfc As String)
        Dim rfc = "R" & S.NuevoId()
        Dim empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, CodAccesoRem) Values('REMOTA', 'REM', @p0, 'clave') Select @@IDENTITY", rfc))
        Dim depto = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'D1', 'cd') Select @@IDENTITY", empresa))
        Dim depto2 = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'D2', 'ce') Select @@IDENTITY", empresa))
        Dim vehiculo = CInt(S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Identificador, Descripcion, Placas, CreditoMax, PresupuestoManual, FechaCaducidad) " &
                                    "Values(@p0, @p1, @p2, 'CAMION', 'ABC123', 500, 100, '2030-12-31') Select @@IDENTITY", empresa, depto, S.NuevoId("V1")))
        Return (empresa, depto, depto2, vehiculo, rfc)
    End Function

    ' Signs in the company and its department on modifica, which then shows the vehicle.
    Private Function Entrar(e As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Vehiculo As Integer, Rfc As String)) As Navegador
        Dim b As New Navegador(S)
        Dim pagina = Carpeta & "modifica_vehiculo_remoto.aspx?NumVehiculo=" & e.Vehiculo
        b.Abrir(pagina & "&Bandera=1&CRFC=" & e.Rfc & "&CCodAccesoRem=clave")
        b.Abrir(pagina & "&Bandera=2&CDepto=" & e.Depto & "&CCodAccesoRemDepto=cd")
        Return b
    End Function

    ' The remote budget tables presupuesto reads: vehicle code K1 of group G1 in department e.Depto.
    Private Sub NuevoPresupuesto(e As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Vehiculo As Integer, Rfc As String))
        S.Valor("Insert CodVehiculos(NumVehiculo, Empresa, Depto, Placas, Clave, Nombre) Values(@p0, @p1, @p2, 'XYZ987', 'K1', 'REPARTO NORTE')", e.Vehiculo, e.Empresa, e.Depto)
        S.Valor("Insert Vehiculos(NumVehiculo, Empresa, DigVerificador, TipoSaldo) Values(@p0, @p1, 7, 1)", e.Vehiculo, e.Empresa)
        S.Valor("Insert PresupuestoVehiculos(Empresa, DigVerificador, Clave, CreditoMax, UnidadDeSaldo) Values(@p0, 7, 'K1', 300, 0)", e.Empresa)
        S.Valor("Insert RemSesiones(Empresa, Identificador, CodigoAcceso, TipoSaldo) Values(@p0, 'K1', 'acc', 3)", e.Empresa)
        S.Valor("Insert GrupoVehiculos(Empresa, Depto, Clave, Nombre) Values(@p0, @p1, 'K1', 'GRUPO UNO')", e.Empresa, e.Depto)
    End Sub

    ' Opens presupuesto as its caller does: a plain form (not a postback) posting CDepto, CClave and CCodAccesoRem.
    Private Sub AbrirPresupuesto(b As Navegador, e As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Vehiculo As Integer, Rfc As String))
        b.Html = "<form action=""presupuesto_vehiculo_remoto.aspx""><input name=""CDepto"" value=""" & e.Depto & """><input name=""CClave"" value=""K1""><input name=""CCodAccesoRem"" value=""acc""><input name=""CRFC"" value=""" & e.Rfc & """></form>"
        b.Publicar(New Dictionary(Of String, String) From {{"__EVENTTARGET", Nothing}, {"__EVENTARGUMENT", Nothing}})
    End Sub

    Private Function Campo(columna As String, vehiculo As Integer) As Decimal
        Return CDec(S.Valor("Select " & columna & " From TVehiculos Where NumVehiculo = @p0", vehiculo))
    End Function

    Private Function Bitacora(vehiculo As Integer) As String
        Return CStr(S.Valor("Select Descripcion From TBitacora Where NumVehiculo = @p0 and NumUsuario = -1 Order by Folio Desc", vehiculo))
    End Function

    <Fact>
    Public Sub ElMenuAbandonaElDepartamento()
        Dim e = NuevaEmpresa()
        NuevoPresupuesto(e)
        Dim b = Entrar(e)
        AbrirPresupuesto(b, e)
        Assert.DoesNotContain("location='/centro/remoto/movil_depto.aspx'", b.Html)
        b.Abrir(Carpeta & "menu_vehiculos_remoto.aspx?mensaje=1&abandon_depto=1&CRFC=" & e.Rfc)
        Assert.Contains("/centro/comunes/mensajes.asp?", b.Html)
        Assert.Contains("name=""CRFC"" value=""" & e.Rfc & """", b.Html)
        AbrirPresupuesto(b, e)
        Assert.Contains("location='/centro/remoto/movil_depto.aspx'", b.Html)
    End Sub

    <Fact>
    Public Sub PresupuestoMuestraElVehiculoYLlevaAlMenor()
        Dim e = NuevaEmpresa()
        NuevoPresupuesto(e)
        Dim b = Entrar(e)
        AbrirPresupuesto(b, e)
        Assert.Equal({"XYZ987", "GRUPO UNO", "300.00", "ACCESS CREDITO", "REPARTO NORTE", "K1"},
                     {b.Texto("LPlacas"), b.Texto("LDepto"), b.Texto("LCreditoMax"), b.Texto("LTipoSaldo"), b.Texto("LDescripcion"), b.Texto("LIdentificador")})
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "120"}}, "BtnAceptar")
        Assert.Equal("/centro/remoto/exec_transexec.aspx?CNumEmpresa=" & e.Empresa & "&CNumVehiculo=" & e.Vehiculo & "&PresMaximo=120&TSaldo=3&CRFC=" & e.Rfc &
                     "&CCodAcceso=acc&CBandera=on&CNumDepto=" & e.Depto & "&Folder=remoto", b.Redireccion)
    End Sub

    <Fact>
    Public Sub PresupuestoMayorAlCreditoSeLimitaAlCredito()
        Dim e = NuevaEmpresa()
        NuevoPresupuesto(e)
        Dim b = Entrar(e)
        AbrirPresupuesto(b, e)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "900"}, {"ChkImprimir", Nothing}}, "BtnAceptar")
        Assert.Contains("&PresMaximo=300&", b.Redireccion)
        Assert.Contains("&CBandera=&", b.Redireccion)
    End Sub

    <Fact>
    Public Sub PresupuestoVacioLlevaAlCredito()
        Dim e = NuevaEmpresa()
        NuevoPresupuesto(e)
        Dim b = Entrar(e)
        AbrirPresupuesto(b, e)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", ""}}, "BtnAceptar")
        Assert.Contains("&PresMaximo=300&", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ModificaMuestraElVehiculo()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('v', @p0, 2)", e.Vehiculo)
        Dim b = Entrar(e)
        Assert.Contains("value=""CAMION""", Regex.Match(b.Html, "<input[^>]*name=""CDescripcion""[^>]*>").Value)
        Assert.Contains("value=""31/12/2030""", Regex.Match(b.Html, "<input[^>]*name=""CFechaCaducidad""[^>]*>").Value)
        Assert.Matches("<select name=""ProductosAut""[^>]*>\s*<option value=""2"">PREMIUM</option>\s*</select>", b.Html)
        Assert.DoesNotContain(">PREMIUM<", Regex.Match(b.Html, "<select name=""ProductosDisp"".*?</select>", RegexOptions.Singleline).Value)
        Assert.Contains("<option selected=""selected"" value=""" & e.Depto & """>D1</option>", b.Html)
    End Sub

    <Fact>
    Public Sub ModificaGuardaDepartamentoProductosYBitacora()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('v', @p0, 2)", e.Vehiculo)
        Dim mov = S.Valor("Insert TMovs(TipoMov, NumEmpresa, NumDepto, NumVehiculo, Monto) Values(3, @p0, @p1, @p2, 10) Select @@IDENTITY", e.Empresa, e.Depto, e.Vehiculo)
        Dim b = Entrar(e)
        b.Publicar(New Dictionary(Of String, String) From {
            {"CPlacas", "NEW111"}, {"DropDepto", CStr(e.Depto2)}, {"ProductosAut", "1,3"}, {"CCreditoMax", "900"},
            {"CTipoSaldo", "1"}, {"CUnidadDeSaldo", "1"}, {"CFechaCaducidad", "15/06/2031"}, {"RadioDiasAutorizados", "RadioDiasAutorizados1"}}, "BtnAceptar")
        Assert.Contains("/centro/comunes/comprobante_modificacion.aspx?NumVehiculo=" & e.Vehiculo & "&CreditoMaxAnt=500.00 PESOS&Bitacora=", b.Redireccion)
        Assert.Equal({CDec(e.Depto2), 900D, 1D, 1D}, {Campo("NumDepto", e.Vehiculo), Campo("CreditoMax", e.Vehiculo), Campo("UnidadDeSaldo", e.Vehiculo), Campo("TipoSaldo", e.Vehiculo)})
        Assert.Equal(New Date(2031, 6, 15), CDate(S.Valor("Select FechaCaducidad From TVehiculos Where NumVehiculo = @p0", e.Vehiculo)))
        Assert.Equal("0000000", CStr(S.Valor("Select DiasAutSem From TVehiculos Where NumVehiculo = @p0", e.Vehiculo)))
        Assert.Equal(e.Depto2, CInt(S.Valor("Select NumDepto From TMovs Where NumMov = @p0", mov)))
        Assert.Equal(4, CInt(S.Valor("Select Sum(Producto) From TProductosAut Where TipoRegistro = 'v' and NumRegistro = @p0", e.Vehiculo)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'v' and NumRegistro = @p0", e.Vehiculo)))
        Assert.Equal("NEW111 Modificacion 500.00 PESOS --> 900.00 LITROS FI,S,0,L", Bitacora(e.Vehiculo))
    End Sub

    <Fact>
    Public Sub ModificaSinCreditoNiProductosLosConservaYQuita()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('v', @p0, 2)", e.Vehiculo)
        Dim b = Entrar(e)
        b.Publicar(New Dictionary(Of String, String) From {{"CCreditoMax", ""}, {"CCargaMaxPeriodo", ""}, {"ProductosAut", ""}, {"ChkImprimir", Nothing}}, "BtnAceptar")
        Assert.Equal("/centro/" & Carpeta & "listar_vehiculos_remoto.aspx?opcion=32&NumVehiculo=" & e.Vehiculo & "&Pagina=1", b.Redireccion)
        Assert.Equal(500D, Campo("CreditoMax", e.Vehiculo))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'v' and NumRegistro = @p0", e.Vehiculo)))
    End Sub

    <Fact>
    Public Sub ModificaConCreditoNoNumericoNoGuardaYLaSiguienteSi()
        Dim e = NuevaEmpresa()
        Entrar(e).Publicar(New Dictionary(Of String, String) From {{"CCreditoMax", "abc"}}, "BtnAceptar")
        Assert.Equal(500D, Campo("CreditoMax", e.Vehiculo))
        Entrar(e).Publicar(New Dictionary(Of String, String) From {{"CCreditoMax", "900"}, {"ChkImprimir", Nothing}}, "BtnAceptar")
        Assert.Equal(900D, Campo("CreditoMax", e.Vehiculo))
    End Sub

    <Fact>
    Public Sub ModificaDeOtroDepartamentoNoGuarda()
        Dim e = NuevaEmpresa()
        Dim b = Entrar(e)
        S.Valor("Update TVehiculos Set NumDepto = @p0 Where NumVehiculo = @p1", e.Depto2, e.Vehiculo)
        b.Publicar(New Dictionary(Of String, String) From {{"CPlacas", "OTRA"}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Equal("ABC123", CStr(S.Valor("Select Placas From TVehiculos Where NumVehiculo = @p0", e.Vehiculo)))
        Assert.True(String.IsNullOrEmpty(Bitacora(e.Vehiculo)))
    End Sub

    <Fact>
    Public Sub VehiculoDeOtraEmpresaVaALaPaginaDeError()
        Dim e = NuevaEmpresa(), otra = NuevaEmpresa()
        Dim b = Entrar(e)
        b.Abrir(Carpeta & "modifica_vehiculo_remoto.aspx?NumVehiculo=" & otra.Vehiculo)
        Assert.Contains("err=161", b.Redireccion)
    End Sub

    ' With the database out of reach the page goes to the error page with the error's number alone:
    ' neither the database, the server nor the error's text is in the address.
    <Fact>
    Public Sub SinBaseDeDatosVaALaPaginaDeErrorSinSusDatos()
        Dim e = NuevaEmpresa()
        Dim b = Entrar(e)
        Dim registro = IO.Path.Combine(S.Carpeta, "registry", "LocalMachine", "software", "vellaro", "vellaro", "values.xml")
        Dim valores = IO.File.ReadAllText(registro)
        Try
            ' The site's own port answers, but not as a database; a new session reads the settings again.
            IO.File.WriteAllText(registro, valores.Replace("127.0.0.1," & S.PuertoSql & "<", "127.0.0.1," & S.PuertoHttp & "<"))
            Call New Navegador(S).Abrir("BD.aspx")
            b.Abrir(Carpeta & "modifica_vehiculo_remoto.aspx?NumVehiculo=" & e.Vehiculo)
        Finally
            IO.File.WriteAllText(registro, valores)
            Call New Navegador(S).Abrir("BD.aspx")
        End Try
        Assert.Equal("/centro/comunes/error.aspx?back=-1&err=0", b.Redireccion)
    End Sub
End Class
