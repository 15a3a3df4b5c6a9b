' Part 068: the remote (company) driver pages under remoto/conductoresremoto/: the menu, the list's
' row commands, a driver's budget (presupuesto) and a driver's change (modifica). A company signs in
' on the page itself with Bandera=1 (RFC, access code), its department with Bandera=2.
<Collection("sitio")>
Public Class ConductoresRemotoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "remoto/conductoresremoto/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with two departments and a driver in the first; gives back (company, depto, depto2, driver, RFC).
    Private Function NuevaEmpresa(Optional tipoSaldo As Integer = 0) As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Conductor As Integer, Rfc As String)
        Dim rfc = "R" & S.NuevoId()
        Dim empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, Colonia, Ciudad, Estado, CodigoPostal, RFC, Telefono, Fax, CodAccesoRem) " &
                                   "Values('REMOTA', 'REM', 'CALLE 1', 'CENTRO', 'MONTERREY', 19, '64000', @p0, '555', '556', 'clave') Select @@IDENTITY", rfc))
        Dim depto = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'D1', 'cd') Select @@IDENTITY", empresa))
        Dim depto2 = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'D2', 'ce') Select @@IDENTITY", empresa))
        Dim conductor = CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre, CreditoMax, PresupuestoManual, TipoSaldo, FechaCaducidad) " &
                                     "Values(@p0, @p1, @p2, 'JUAN PEREZ', 'JUANITO', 500, 100, @p3, '2030-12-31') Select @@IDENTITY", empresa, depto, S.NuevoId("C1"), tipoSaldo))
        Return (empresa, depto, depto2, conductor, rfc)
    End Function

    ' Opens the page signing in the company, then its department.
    Private Function Entrar(pagina As String, e As (Empresa As Integer, Depto As Integer, Depto2 As Integer, Conductor As Integer, Rfc As String)) As Navegador
        Dim b As New Navegador(S)
        Dim sep = If(pagina.Contains("?"), "&", "?")
        b.Abrir(Carpeta & pagina & sep & "Bandera=1&CRFC=" & e.Rfc & "&CCodAccesoRem=clave")
        b.Abrir(Carpeta & pagina & sep & "Bandera=2&CDepto=" & e.Depto & "&CCodAccesoRemDepto=cd")
        Return b
    End Function

    Private Function Bitacora(conductor As Integer) As String
        Return CStr(S.Valor("Select Descripcion From TBitacora Where NumConductor = @p0 and NumUsuario = -1 Order by Folio Desc", conductor))
    End Function

    Private Function Campo(columna As String, conductor As Integer) As Decimal
        Return CDec(S.Valor("Select " & columna & " From TConductores Where NumConductor = @p0", conductor))
    End Function

    <Fact>
    Public Sub ElMenuAbandonaElDepartamento()
        Dim e = NuevaEmpresa()
        Dim b = Entrar("presupuesto_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        Assert.DoesNotContain("location='/centro/remoto/movil_depto.aspx'", b.Html)
        b.Abrir(Carpeta & "menu_conductores_remoto.aspx?mensaje=1&abandon_depto=1&CRFC=" & e.Rfc)
        Assert.Contains("/centro/comunes/mensajes.asp?", b.Html)
        Assert.Contains("name=""CRFC"" value=""" & e.Rfc & """", b.Html)
        b.Abrir(Carpeta & "presupuesto_conductor_remoto.aspx?NumConductor=" & e.Conductor)
        Assert.Contains("location='/centro/remoto/movil_depto.aspx'", b.Html)
    End Sub

    <Fact>
    Public Sub LaListaLlevaAPresupuestoYAModificacion()
        Dim e = NuevaEmpresa()
        For Each par In {(93, "presupuesto_conductor_remoto.aspx"), (32, "modifica_conductor_remoto.aspx")}
            Dim b = Entrar("listar_conductores_remoto.aspx?opcion=" & par.Item1, e)
            Dim fila = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosConductor[^&]*)&#39;|__doPostBack\('(DatosConductor[^']*)'")
            b.Publicar(Nothing, fila.Groups(1).Value & fila.Groups(2).Value, evento:=True)
            Assert.Equal("/centro/" & Carpeta & par.Item2 & "?NumConductor=" & e.Conductor, b.Redireccion)
        Next
    End Sub

    <Fact>
    Public Sub PresupuestoExtraSeSumaAlCredito()
        Dim e = NuevaEmpresa()
        Dim b = Entrar("presupuesto_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        Assert.Equal("Presupuesto Extra", b.Texto("LDisponible2"))
        Assert.Equal("500.00 PESOS", b.Texto("LCreditoMax"))
        Assert.Contains("value=""100""", Regex.Match(b.Html, "<input[^>]*name=""CPresupuestoManual""[^>]*>").Value)
        b.Publicar(New Dictionary(Of String, String) From {{"CPresupuestoManual", "250"}}, "BtnAceptar")
        Assert.Equal(650D, CDec(S.Valor("Select CreditoMax From TConductores Where NumConductor = @p0", e.Conductor)))
        Assert.Equal("JUANITO Presupuesto 500.00 PESOS --> 650.00 PESOS", Bitacora(e.Conductor))
        Dim folio = CInt(S.Valor("Select Max(Folio) From TBitacora Where NumConductor = @p0", e.Conductor))
        Assert.Equal("/centro/comunes/comprobante_presupuesto.aspx?Folio=" & folio & "&NumUsuario=-1", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("Nombre: JUAN PEREZ", b.Texto("LNombre"))
    End Sub

    <Fact>
    Public Sub PresupuestoDisponibleFijaCreditoYUnidad()
        Dim e = NuevaEmpresa(tipoSaldo:=3)
        Dim b = Entrar("presupuesto_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        Assert.Equal("Presupuesto Disponible", b.Texto("LDisponible2"))
        Dim campos As New Dictionary(Of String, String) From {{"CPresupuestoManual", "40"}, {"CUnidadDeSaldo", "1"}}
        Dim forma = b.Html
        b.Publicar(campos, "BtnCancelar")
        Assert.Equal("/centro/" & Carpeta & "listar_conductores_remoto.aspx?opcion=93&NumConductor=" & e.Conductor & "&Pagina=1", b.Redireccion)
        Assert.Equal(500D, Campo("CreditoMax", e.Conductor))
        b.Html = Regex.Replace(forma, "<input id=""ChkImprimir""[^>]*>", "")
        b.Publicar(campos, "BtnAceptar")
        Assert.Equal("/centro/" & Carpeta & "listar_conductores_remoto.aspx?opcion=93&NumConductor=" & e.Conductor & "&Pagina=1", b.Redireccion)
        Assert.Equal({40D, 1D, 100D}, {Campo("CreditoMax", e.Conductor), Campo("UnidadDeSaldo", e.Conductor), Campo("PresupuestoManual", e.Conductor)})
        Assert.Equal("JUANITO Presupuesto 500.00 PESOS --> 40.00 LITROS", Bitacora(e.Conductor))
    End Sub

    <Fact>
    Public Sub ConductorDeOtraEmpresaVaALaPaginaDeError()
        Dim e = NuevaEmpresa(), otra = NuevaEmpresa()
        Dim b = Entrar("presupuesto_conductor_remoto.aspx?NumConductor=" & otra.Conductor, e)
        Assert.Contains("err=161", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ModificaMuestraElConductor()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('c', @p0, 2)", e.Conductor)
        Dim b = Entrar("modifica_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        Assert.Contains("value=""JUAN PEREZ""", Regex.Match(b.Html, "<input[^>]*name=""CNombre""[^>]*>").Value)
        Assert.Contains("value=""31/12/2030""", Regex.Match(b.Html, "<input[^>]*name=""CFechaCaducidad""[^>]*>").Value)
        Assert.Matches("<select name=""ProductosAut""[^>]*>\s*<option value=""2"">PREMIUM</option>\s*</select>", b.Html)
        Assert.DoesNotContain(">PREMIUM<", Regex.Match(b.Html, "<select name=""ProductosDisp"".*?</select>", RegexOptions.Singleline).Value)
        Assert.Contains("<option selected=""selected"" value=""" & e.Depto & """>D1</option>", b.Html)
    End Sub

    <Fact>
    Public Sub ModificaGuardaDepartamentoProductosYBitacora()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('c', @p0, 2)", e.Conductor)
        Dim mov = S.Valor("Insert TMovs(TipoMov, NumEmpresa, NumDepto, NumConductor, Monto) Values(3, @p0, @p1, @p2, 10) Select @@IDENTITY", e.Empresa, e.Depto, e.Conductor)
        Dim b = Entrar("modifica_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        b.Publicar(New Dictionary(Of String, String) From {
            {"CNombre", "JUAN P. PEREZ"}, {"DropDepto", CStr(e.Depto2)}, {"ProductosAut", "1,3"}, {"CCreditoMax", "900"},
            {"CTipoSaldo", "1"}, {"CUnidadDeSaldo", "1"}, {"CFechaCaducidad", "15/06/2031"}, {"RadioDiasAutorizados", "31"}}, "BtnAceptar")
        Assert.Contains("/centro/comunes/comprobante_modificacion.aspx?NumConductor=" & e.Conductor & "&CreditoMaxAnt=500.00 PESOS&Bitacora=", b.Redireccion)
        Assert.Equal({CDec(e.Depto2), 900D, 1D, 1D}, {Campo("NumDepto", e.Conductor), Campo("CreditoMax", e.Conductor), Campo("UnidadDeSaldo", e.Conductor), Campo("TipoSaldo", e.Conductor)})
        Assert.Equal("JUAN P. PEREZ", CStr(S.Valor("Select Nombre From TConductores Where NumConductor = @p0", e.Conductor)))
        Assert.Equal(New Date(2031, 6, 15), CDate(S.Valor("Select FechaCaducidad From TConductores Where NumConductor = @p0", e.Conductor)))
        Assert.Equal("0000000", CStr(S.Valor("Select DiasAutSem From TConductores Where NumConductor = @p0", e.Conductor)))
        Assert.Equal(e.Depto2, CInt(S.Valor("Select NumDepto From TMovs Where NumMov = @p0", mov)))
        Assert.Equal(4, CInt(S.Valor("Select Sum(Producto) From TProductosAut Where TipoRegistro = 'c' and NumRegistro = @p0", e.Conductor)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'c' and NumRegistro = @p0", e.Conductor)))
        Assert.Equal("JUANITO Modificacion 500.00 PESOS --> 900.00 LITROS FI,S,0,L", Bitacora(e.Conductor))
    End Sub

    <Fact>
    Public Sub ModificaSinCreditoNiProductosLosConservaYQuita()
        Dim e = NuevaEmpresa()
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('c', @p0, 2)", e.Conductor)
        Dim b = Entrar("modifica_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        b.Html = Regex.Replace(b.Html, "<input id=""ChkImprimir""[^>]*>", "")
        b.Publicar(New Dictionary(Of String, String) From {{"CCreditoMax", ""}, {"CCargaMaxPeriodo", ""}, {"ProductosAut", ""}}, "BtnAceptar")
        Assert.Equal("/centro/" & Carpeta & "listar_conductores_remoto.aspx?opcion=32&NumConductor=" & e.Conductor & "&Pagina=1", b.Redireccion)
        Assert.Equal(500D, Campo("CreditoMax", e.Conductor))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'c' and NumRegistro = @p0", e.Conductor)))
    End Sub

    <Fact>
    Public Sub ModificaDeOtroDepartamentoNoGuarda()
        Dim e = NuevaEmpresa()
        Dim b = Entrar("modifica_conductor_remoto.aspx?NumConductor=" & e.Conductor, e)
        S.Valor("Update TConductores Set NumDepto = @p0 Where NumConductor = @p1", e.Depto2, e.Conductor)
        b.Publicar(New Dictionary(Of String, String) From {{"CNombre", "OTRO"}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Equal("JUAN PEREZ", CStr(S.Valor("Select Nombre From TConductores Where NumConductor = @p0", e.Conductor)))
        Assert.True(String.IsNullOrEmpty(Bitacora(e.Conductor)))
    End Sub
End Class
