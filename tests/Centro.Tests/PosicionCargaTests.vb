' Part 051: posicion_carga, one dispensing position of a station with the company, driver and
' vehicle being served there (read only, any identified user).
<Collection("sitio")>
Public Class PosicionCargaTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/consultas/posicioncarga/posicion_carga.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A station with one position; with a company, its driver and vehicle when conEmpresa. Gives back (NumEs, NumPosCarga).
    Private Function NuevaPosicion(conEmpresa As Boolean) As (Es As Integer, Pos As Integer)
        Dim es = CInt(S.Valor("Select ISNULL(MAX(NumEs), 2000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'EST', 'ESTACION')", es)
        Dim empresa = 0, conductor = 0, vehiculo = 0
        If conEmpresa Then
            empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, EstadoOper) Values('TRANSPORTES DEL NORTE ', 'TDN', 1) Select @@IDENTITY"))
            conductor = CInt(S.Valor("Insert TConductores(NumEmpresa, Identificador, Nombre, SobreNombre, EstadoOper) Values(@p0, 'C0000000001', 'JUAN PEREZ', 'JUANITO', 0) Select @@IDENTITY", empresa))
            vehiculo = CInt(S.Valor("Insert TVehiculos(NumEmpresa, Identificador, Descripcion, Placas, EstadoOper) Values(@p0, 'V0000000001', 'CAMION', 'ABC123', 1) Select @@IDENTITY", empresa))
        End If
        S.Valor("Insert TPosCarga(NumEs, NumPosCarga, MontoAut, Monto, NumEmpresa, NumConductor, NumVehiculo, SecDespacho, Producto) Values(@p0, 3, 500, 120.5, @p1, @p2, @p3, 1, 1)",
                es, empresa, conductor, vehiculo)
        Return (es, 3)
    End Function

    Private Function Sesion() As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
    End Function

    <Fact>
    Public Sub MuestraLaPosicionConEmpresaConductorYVehiculo()
        Dim p = NuevaPosicion(True)
        Dim b = Sesion()
        b.Abrir(Pagina & "?NumEs=" & p.Es & "&NumPosCarga=" & p.Pos)
        Assert.Null(b.Redireccion)
        Assert.Equal({"EST", "3", "500.0000", "120.5000", "CONDUCTOR"}, {b.Texto("LEstacion"), b.Texto("LNumPosCarga"), b.Texto("LMontoAut"), b.Texto("LMonto"), b.Texto("LSecDespacho")})
        Assert.Equal(CStr(S.Valor("Select Descripcion From TProductos Where Producto = 1")), b.Texto("LProducto"))
        Assert.Equal({"TRANSPORTES DEL NORTE", "TDN", "ACTIVO"}, {b.Texto("LRazonSocial"), b.Texto("LSiglas"), b.Texto("LEstadoOperEmp")})
        Assert.Equal({"C0000000001", "JUAN PEREZ", "JUANITO", "SUSPENDIDO"}, {b.Texto("LIdentificadorCond"), b.Texto("LNombreCond"), b.Texto("LSobreNombreCond"), b.Texto("LEstadoOperCond")})
        Assert.Equal({"V0000000001", "CAMION", "ABC123", "ACTIVO"}, {b.Texto("LIdentificadorVehi"), b.Texto("LNombreVehi"), b.Texto("LSobreNombreVehi"), b.Texto("LEstadoOperVehi")})
    End Sub

    <Fact>
    Public Sub SinEmpresaNoMuestraPaneles()
        Dim p = NuevaPosicion(False)
        Dim b = Sesion()
        b.Abrir(Pagina & "?NumEs=" & p.Es & "&NumPosCarga=" & p.Pos)
        Assert.Equal("EST", b.Texto("LEstacion"))
        Assert.DoesNotContain("LRazonSocial", b.Html)
        Assert.DoesNotContain("LNombreCond", b.Html)
        Assert.DoesNotContain("LNombreVehi", b.Html)
    End Sub

    <Fact>
    Public Sub PosicionInexistenteVaALaPaginaDeError()
        Dim p = NuevaPosicion(False)
        Dim b = Sesion()
        b.Abrir(Pagina & "?NumEs=" & p.Es & "&NumPosCarga=99")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-2&err=-1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinIdentificarseVaASelvoto()
        Dim p = NuevaPosicion(False)
        Dim b As New Navegador(S)
        b.Abrir(Pagina & "?NumEs=" & p.Es & "&NumPosCarga=" & p.Pos)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' A user with no option left: the menu's outer join gives one row with no option, which sets no flag.
    <Fact>
    Public Sub UsuarioSinOpcionesVeLaPosicion()
        Dim p = NuevaPosicion(False)
        Dim id = S.NuevoUsuario(91)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), id)
        S.Valor("Delete From TOpcionesAut Where NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = @p0)", id)
        b.Abrir(Pagina & "?NumEs=" & p.Es & "&NumPosCarga=" & p.Pos)
        Assert.Null(b.Redireccion)
        Assert.Equal("EST", b.Texto("LEstacion"))
    End Sub
End Class
