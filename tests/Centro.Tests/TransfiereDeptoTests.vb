' 037: transfiere_depto, moving a department with its drivers and vehicles to another company, behind option 95.
<Collection("sitio")>
Public Class TransfiereDeptoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/administracion/transfieredepto/transfiere_depto.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar() As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 95))
    End Function

    Private Function NuevaEmpresa(nombre As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial) Values(@p0) Select @@IDENTITY", nombre))
    End Function

    Private Function NuevoDepto(empresa As Integer, descripcion As String) As Integer
        Return CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, @p1) Select @@IDENTITY", empresa, descripcion))
    End Function

    Private Function NuevoConductor(empresa As Integer, depto As Integer, nombre As String) As Integer
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, Nombre, SobreNombre) Values(@p0, @p1, @p2, 'S' + @p2) Select @@IDENTITY", empresa, depto, nombre))
    End Function

    Private Function NuevoVehiculo(empresa As Integer, depto As Integer, descripcion As String) As Integer
        Return CInt(S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Descripcion, Placas) Values(@p0, @p1, @p2, 'PL' + @p2) Select @@IDENTITY", empresa, depto, descripcion))
    End Function

    Private Function NuevoMov(empresa As Integer, depto As Integer, conductor As Integer, vehiculo As Integer) As Integer
        Return CInt(S.Valor("Insert TMovs(TipoMov, NumEmpresa, NumDepto, NumConductor, NumVehiculo, Monto) Values(3, @p0, @p1, @p2, @p3, 100) Select @@IDENTITY", empresa, depto, conductor, vehiculo))
    End Function

    ' Picks origin company and department (each posts back), then the destination.
    Private Sub Elegir(b As Navegador, origen As Integer, depto As Integer)
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaOrigen", origen.ToString()}}, "EmpresaOrigen", evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"DeptoOrigen", depto.ToString()}}, "DeptoOrigen", evento:=True)
    End Sub

    Private Function Cuenta(sql As String, ParamArray p() As Object) As Integer
        Return CInt(S.Valor(sql, p))
    End Function

    <Fact>
    Public Sub AbrirListaSoloEmpresasConDepartamentos()
        Dim clave = S.NuevoId()
        Dim con = NuevaEmpresa("CON DEPTOS " & clave), sin = NuevaEmpresa("SIN DEPTOS " & clave)
        NuevoDepto(con, "VENTAS")
        Dim b = Entrar()
        b.Abrir(Pagina)
        For Each lista In {"EmpresaOrigen", "EmpresaDestino"}
            Dim opciones = Regex.Match(b.Html, "<select name=""" & lista & """.*?</select>", RegexOptions.Singleline).Value
            Assert.Matches("^<select[^>]*>\s*<option value=""""></option>", opciones)
            Assert.Contains("<option value=""" & con & """>CON DEPTOS " & clave & "</option>", opciones)
            Assert.DoesNotContain("SIN DEPTOS " & clave, opciones)
        Next
    End Sub

    <Fact>
    Public Sub EmpresaOrigenListaLosDeptosConConductoresOVehiculos()
        Dim empresa = NuevaEmpresa("ORIGEN " & S.NuevoId())
        Dim conConductor = NuevoDepto(empresa, "CON CONDUCTOR"), conVehiculo = NuevoDepto(empresa, "CON VEHICULO"), vacio = NuevoDepto(empresa, "VACIO")
        NuevoConductor(empresa, conConductor, "JUAN")
        NuevoVehiculo(empresa, conVehiculo, "CAMION")
        Dim b = Entrar()
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaOrigen", empresa.ToString()}}, "EmpresaOrigen", evento:=True)
        Dim opciones = Regex.Match(b.Html, "<select name=""DeptoOrigen"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option value=""" & conConductor & """>CON CONDUCTOR</option>", opciones)
        Assert.Contains("<option value=""" & conVehiculo & """>CON VEHICULO</option>", opciones)
        Assert.DoesNotContain("VACIO", opciones)
    End Sub

    <Fact>
    Public Sub DeptoOrigenMuestraSusConductoresYVehiculos()
        Dim empresa = NuevaEmpresa("FLOTA " & S.NuevoId())
        Dim depto = NuevoDepto(empresa, "REPARTO"), otro = NuevoDepto(empresa, "OFICINA")
        NuevoConductor(empresa, depto, "ANA")
        NuevoVehiculo(empresa, depto, "PICKUP")
        NuevoConductor(empresa, otro, "LUIS")
        Dim b = Entrar()
        Elegir(b, empresa, depto)
        Assert.Matches("(?s)<table[^>]*id=""DatosConductores"".*<td>ANA</td><td>SANA</td>", b.Html)
        Assert.Matches("(?s)<table[^>]*id=""DatosVehiculos"".*<td>PICKUP</td><td>PLPICKUP</td>", b.Html)
        Assert.DoesNotContain("LUIS", b.Html)
    End Sub

    ' Drivers' and vehicles' movements stay with the origin company, in its other department and
    ' pointing at the placeholder driver and vehicle.
    <Fact>
    Public Sub AceptarTransfiereElDeptoConSusConductoresYVehiculos()
        Dim clave = S.NuevoId()
        Dim origen = NuevaEmpresa("ORIGEN " & clave), destino = NuevaEmpresa("DESTINO " & clave)
        Dim depto = NuevoDepto(origen, "TRANSFERIDO"), queda = NuevoDepto(origen, "QUEDA")
        NuevoDepto(destino, "PROPIO")
        Dim conductor = NuevoConductor(origen, depto, "PEDRO"), vehiculo = NuevoVehiculo(origen, depto, "TORTON")
        Dim mov = NuevoMov(origen, depto, conductor, vehiculo)
        Dim b = Entrar()
        Elegir(b, origen, depto)
        ' The blank destination, posted without the browser's own check, leaves the page with nothing moved.
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaDestino", ""}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Equal(origen, Cuenta("Select NumEmpresa From TDeptos Where NumDepto = @p0", depto))
        Assert.Equal(origen, Cuenta("Select NumEmpresa From TConductores Where NumConductor = @p0", conductor))
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaDestino", destino.ToString()}}, "BtnAceptar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal(destino, Cuenta("Select NumEmpresa From TDeptos Where NumDepto = @p0", depto))
        Assert.Equal(destino, Cuenta("Select NumEmpresa From TConductores Where NumConductor = @p0", conductor))
        Assert.Equal(destino, Cuenta("Select NumEmpresa From TVehiculos Where NumVehiculo = @p0", vehiculo))
        Assert.Equal(1, Cuenta("Select Count(*) From TMovs Where NumMov = @p0 and NumEmpresa = @p1 and NumDepto = @p2 " &
                               "and NumConductor = (Select NumConductor From TConductores Where SobreNombre = 'borrado.') " &
                               "and NumVehiculo = (Select NumVehiculo From TVehiculos Where Placas = 'borrado.')", mov, origen, queda))
        Assert.Equal(1, Cuenta("Select Count(*) From TBitacora Where NumEmpresa = @p0 and NumDepto = @p1 and Descripcion = @p2",
                               destino, depto, "Transf Depto: " & Left("ORIGEN " & clave, 22) & ", " & Left("DESTINO " & clave, 22)))
    End Sub

    <Fact>
    Public Sub SinOtroDeptoLosMovimientosVanAUnDeptoGeneralNuevo()
        Dim clave = S.NuevoId()
        Dim origen = NuevaEmpresa("UNICO " & clave), destino = NuevaEmpresa("RECIBE " & clave)
        Dim depto = NuevoDepto(origen, "UNICO")
        NuevoDepto(destino, "PROPIO")
        Dim conductor = NuevoConductor(origen, depto, "MARIO")
        Dim mov = NuevoMov(origen, depto, conductor, 0)
        Dim b = Entrar()
        Elegir(b, origen, depto)
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaDestino", destino.ToString()}}, "BtnAceptar")
        Dim general = Cuenta("Select NumDepto From TDeptos Where NumEmpresa = @p0 and Descripcion = 'General'", origen)
        Assert.NotEqual(depto, general)
        ' A movement with no vehicle keeps vehicle 0.
        Assert.Equal(1, Cuenta("Select Count(*) From TMovs Where NumMov = @p0 and NumEmpresa = @p1 and NumDepto = @p2 and NumVehiculo = 0", mov, origen, general))
    End Sub

    ' The same company as origin and destination: the movements keep their driver, vehicle and department.
    <Fact>
    Public Sub AceptarALaMismaEmpresaDejaLosMovimientos()
        Dim empresa = NuevaEmpresa("MISMA " & S.NuevoId())
        Dim otro = NuevoDepto(empresa, "ANTES"), depto = NuevoDepto(empresa, "REPARTO")
        Dim conductor = NuevoConductor(empresa, depto, "ROSA"), vehiculo = NuevoVehiculo(empresa, depto, "VAN")
        Dim mov = NuevoMov(empresa, depto, conductor, vehiculo)
        Dim b = Entrar()
        Elegir(b, empresa, depto)
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaDestino", empresa.ToString()}}, "BtnAceptar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal(empresa, Cuenta("Select NumEmpresa From TDeptos Where NumDepto = @p0", depto))
        Assert.Equal(1, Cuenta("Select Count(*) From TMovs Where NumMov = @p0 and NumEmpresa = @p1 and NumDepto = @p2 and NumConductor = @p3 and NumVehiculo = @p4",
                               mov, empresa, depto, conductor, vehiculo))
    End Sub

    <Fact>
    Public Sub SinLaOpcion95NoEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
