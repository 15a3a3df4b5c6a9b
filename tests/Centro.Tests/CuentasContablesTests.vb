' 026: cuentas_contables, the accounting accounts (TCuentasContables) in a paged grid edited row by row, behind option 91.
<Collection("sitio")>
Public Class CuentasContablesTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "cuentas_contables.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaCuenta(numero As String, descripcion As String, concepto As String) As Integer
        Return CInt(S.Valor("Insert TCuentasContables(NumeroCuenta, Descripcion, Concepto) Values(@p0, @p1, @p2) Select @@IDENTITY", numero, descripcion, concepto))
    End Function

    ' Opens the page and moves on with the grid's next-page link until the account's row shows; gives back the pages moved.
    Private Function AbrirEnLaFila(b As Navegador, cuenta As Integer) As Integer
        b.Abrir(Pagina)
        Dim paginas = 0
        Do Until Regex.IsMatch(b.Html, "<tr>\s*<td>" & cuenta & "</td>")
            Dim siguiente = Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">&gt;</a>")
            Assert.True(siguiente.Success, "la cuenta " & cuenta & " no está en la lista")
            b.Publicar(Nothing, siguiente.Groups(1).Value, evento:=True)
            paginas += 1
        Loop
        Return paginas
    End Function

    ' The grid command link of the account's row whose text is given (Editar, Actualizar, Cancelar).
    Private Shared Function Comando(b As Navegador, cuenta As Integer, texto As String) As String
        Dim fila = Regex.Match(b.Html, "<tr>\s*<td>" & cuenta & "</td>.*?</tr>", RegexOptions.Singleline).Value
        Return Regex.Match(fila, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">" & texto & "</a>").Groups(1).Value
    End Function

    Private Shared Function Campo(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirMuestraElCentroYLasCuentas()
        Dim descripcion = "CAJA " & S.NuevoId()
        Dim cuenta = NuevaCuenta("1101", descripcion, "EFECTIVO")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        AbrirEnLaFila(b, cuenta)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Matches("<td>" & cuenta & "</td><td>1101</td><td>" & descripcion & "</td><td>EFECTIVO</td>", b.Html)
    End Sub

    ' NumeroCuenta and Descripcion are stored trimmed, Concepto as typed; the log names the description.
    <Fact>
    Public Sub EditarYActualizarGuardaLaCuentaYLaBitacora()
        Dim cuenta = NuevaCuenta("2101", "BANCOS " & S.NuevoId(), "CHEQUES")
        Dim descripcion = "BANCOS NUEVO " & S.NuevoId()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        AbrirEnLaFila(b, cuenta)
        b.Publicar(Nothing, Comando(b, cuenta, "Editar"), evento:=True)
        Dim campos As New Dictionary(Of String, String) From {
            {Campo(b, "CNumeroCuenta"), " 2102 "}, {Campo(b, "CDescripcion"), descripcion & " "}, {Campo(b, "CConcepto"), " TRANSFERENCIAS"}}
        b.Publicar(campos, Comando(b, cuenta, "Actualizar"), evento:=True)
        Assert.Equal("2102", CStr(S.Valor("Select NumeroCuenta From TCuentasContables Where NumNumeroCuenta = @p0", cuenta)))
        Assert.Equal(descripcion, CStr(S.Valor("Select Descripcion From TCuentasContables Where NumNumeroCuenta = @p0", cuenta)))
        Assert.Equal(" TRANSFERENCIAS", CStr(S.Valor("Select Concepto From TCuentasContables Where NumNumeroCuenta = @p0", cuenta)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = @p0", "Actualizacion de Cuenta: " & descripcion)))
        ' Back out of edit mode, with the new values in the grid.
        Assert.Equal("", Campo(b, "CDescripcion"))
        Assert.Contains("<td>" & descripcion & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarSaleDeLaEdicionSinGuardar()
        Dim descripcion = "CLIENTES " & S.NuevoId()
        Dim cuenta = NuevaCuenta("1201", descripcion, "CREDITO")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        AbrirEnLaFila(b, cuenta)
        b.Publicar(Nothing, Comando(b, cuenta, "Editar"), evento:=True)
        Dim nombre = Campo(b, "CDescripcion")
        Assert.NotEqual("", nombre)
        b.Publicar(New Dictionary(Of String, String) From {{nombre, "OTRA"}}, Comando(b, cuenta, "Cancelar"), evento:=True)
        Assert.Equal("", Campo(b, "CDescripcion"))
        Assert.Equal(descripcion, CStr(S.Valor("Select Descripcion From TCuentasContables Where NumNumeroCuenta = @p0", cuenta)))
    End Sub

    ' The row edited on a later page is the one shown there: the key is read from the row's first cell.
    <Fact>
    Public Sub EnOtraPaginaSeActualizaLaFilaDeEsaPagina()
        Dim prefijo = "PAGINA " & S.NuevoId() & " "
        Dim cuenta = 0
        For i = 1 To 21
            cuenta = NuevaCuenta("P" & i, prefijo & i.ToString("00"), "")
        Next
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        Assert.True(AbrirEnLaFila(b, cuenta) >= 1)
        b.Publicar(Nothing, Comando(b, cuenta, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CNumeroCuenta"), "P21B"}}, Comando(b, cuenta, "Actualizar"), evento:=True)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TCuentasContables Where NumeroCuenta = 'P21B' and NumNumeroCuenta = @p0", cuenta)))
        Assert.Equal(20, CInt(S.Valor("Select Count(*) From TCuentasContables Where Descripcion Like @p0 and NumeroCuenta <> 'P21B' and NumeroCuenta Like 'P%'", prefijo & "%")))
    End Sub

    <Fact>
    Public Sub SinLaOpcion91NoEntra()
        Dim usuario = S.NuevoUsuario(91)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), usuario)
        S.Valor("Delete From TOpcionesAut Where NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = @p0)", usuario)
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaEstacionSinCentroVaAlAltaDeEstacion()
        Dim adaptador = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adaptador, S.NuevoUsuario(91))
        S.Valor("Update TEstacionesTrabajo Set NumCentro = 999 Where Identificador = @p0", adaptador)
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx", b.Redireccion)
    End Sub
End Class
