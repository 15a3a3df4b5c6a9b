' 050: manualmente (option 65): the loading positions left dispensing (state 7) for more than 15
' minutes, and closing one by hand for an amount (FinalizaVenta, the log entry).
<Collection("sitio")>
Public Class VentaManualTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/operacion/manualmente/manualmente.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A station number no other test uses.
    Private Function NuevaEstacion() As Integer
        Return 100000 + CInt(S.NuevoId("").Substring(0, 10))
    End Function

    Private Sub NuevaPosicion(es As Integer, pos As Integer, minutos As Integer, Optional estado As Integer = 7, Optional empresa As Object = 0)
        S.Valor("Insert TPosCarga(NumEs, NumPosCarga, FechaMov, Precio, EstadoActual, MontoAut, NumEmpresa, NumConductor, NumVehiculo, Producto) " &
                "Values(@p0, @p1, DATEADD(mi, @p2, GETDATE()), 20, @p3, 600, @p4, 3, 4, 1)", es, pos, -minutos, estado, empresa)
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    ' The grid row of that station and position: its Finalizar link and its amount box.
    Private Shared Function Fila(b As Navegador, es As Integer, pos As Integer) As Match
        Return Regex.Match(b.Html, "<tr>\s*<td>" & pos & "</td><td>" & es & "</td>.*?name=""([^""]*Cantidad)"".*?__doPostBack\(&#39;([^&]*)&#39;.*?</tr>", RegexOptions.Singleline)
    End Function

    Private Shared Sub Finalizar(b As Navegador, fila As Match, cantidad As String)
        b.Publicar(New Dictionary(Of String, String) From {{fila.Groups(1).Value, cantidad}}, fila.Groups(2).Value, evento:=True)
    End Sub

    <Fact>
    Public Sub FinalizaUnaVentaConSuCantidad()
        Dim es = NuevaEstacion()
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, Saldo) Values('MANUAL', 'MA', 1000) Select @@IDENTITY")
        NuevaPosicion(es, 1, 20, empresa:=empresa)
        NuevaPosicion(es, 2, 5)
        NuevaPosicion(es, 3, 50, estado:=0)
        Dim usuario = S.NuevoUsuario(91, 65)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), usuario)
        b.Abrir(Pagina)
        Assert.Equal("CENTRO", b.Texto("CRazonSocialES"))
        Dim f = Fila(b, es, 1)
        Assert.True(f.Success)
        Assert.False(Fila(b, es, 2).Success)
        Assert.False(Fila(b, es, 3).Success)
        Finalizar(b, f, "500")
        Assert.False(Fila(b, es, 1).Success)
        Assert.Equal(0, CInt(S.Valor("Select EstadoActual From TPosCarga Where NumEs=@p0 and NumPosCarga=1", es)))
        Assert.Equal(500D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", empresa)))
        Assert.Equal(25.0, CDbl(S.Valor("Select Volumen From TMovs Where NumEs=@p0 and NumPosCarga=1 and TipoMov=3 and Monto=500 and NumEmpresa=@p1 and Saldo=500", es, empresa)))
        Assert.Equal(S.Valor("Select NumUsuario From TUsuarios Where Identificador=@p0", usuario),
                     S.Valor("Select NumUsuario From TBitacora Where NumEs=@p0 and NumPosCarga=1 and Descripcion='Finalizo Venta Manual: 500'", es))
    End Sub

    <Fact>
    Public Sub SinCantidadSoloAvisa()
        Dim es = NuevaEstacion()
        NuevaPosicion(es, 1, 30)
        Dim b = Entrar(91, 65)
        b.Abrir(Pagina)
        Finalizar(b, Fila(b, es, 1), "abc")
        Assert.Contains("alert(""Debe Asignar una Cantidad para Finalizar la Venta"")", b.Html)
        Assert.True(Fila(b, es, 1).Success)
        Assert.Equal(7, CInt(S.Valor("Select EstadoActual From TPosCarga Where NumEs=@p0", es)))
        Assert.Equal(0, CInt(S.Valor("Select count(*) From TMovs Where NumEs=@p0", es)))
    End Sub

    <Fact>
    Public Sub LaListaSePagina()
        Dim es = NuevaEstacion()
        For pos = 1 To 11
            NuevaPosicion(es, pos, 30)
        Next
        Dim b = Entrar(91, 65)
        b.Abrir(Pagina)
        Dim vistas As New HashSet(Of Integer)
        Do
            Assert.True(Regex.Matches(b.Html, "name=""[^""]*Cantidad""").Count <= 10)
            For pos = 1 To 11
                If Fila(b, es, pos).Success Then vistas.Add(pos)
            Next
            Dim siguiente = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosPosCarga[^&]*)&#39;,&#39;&#39;\)"">&gt;</a>")
            If Not siguiente.Success Then Exit Do
            b.Publicar(Nothing, siguiente.Groups(1).Value, evento:=True)
        Loop
        Assert.Equal(11, vistas.Count)
    End Sub

    <Fact>
    Public Sub SinLaOpcion65NoEntra()
        Dim b = Entrar(91)
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaEstacionDeTrabajoSinCentroVaALaPaginaDeError()
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(91, 65))
        S.Valor("Update TEstacionesTrabajo Set NumCentro=0 Where Identificador=@p0", adap)
        b.Abrir(Pagina)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=19&ref=" & adap, b.Redireccion)
    End Sub
End Class
