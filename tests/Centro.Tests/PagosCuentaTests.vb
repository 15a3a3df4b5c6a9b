' 029: payments to a company's account (pagos_cuenta, option 87) and their cancellation
' (canc_pagos_cuenta, option 75), under /centro/jalvero/operacion/pagocuenta/.
<Collection("sitio")>
Public Class PagosCuentaTests
    Private ReadOnly S As Sitio
    Private Const Estacion As Integer = 290

    Public Sub New(sitio As Sitio)
        S = sitio
        S.Valor("If Not Exists (Select * From TEstaciones Where NumEs = @p0) Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'E290', 'ESTACION 290')", Estacion)
    End Sub

    Private Function Empresa(nombre As String, Optional tipo As Integer = 1, Optional saldo As Decimal = 100, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, EstadoOper) Values(@p0, 'S', 'R', @p1, @p2, @p3) Select @@IDENTITY", nombre, tipo, saldo, estado))
    End Function

    ' A signed-in session on the page; the workstation is given the station unless told otherwise.
    Private Function Pagina(nombre As String, opcion As Integer, Optional conEstacion As Boolean = True) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(91, opcion))
        If conEstacion Then S.Valor("Update TEstacionesTrabajo Set NumEs = @p0 Where Identificador = @p1", Estacion, adap)
        b.Abrir("jalvero/operacion/pagocuenta/" & nombre & ".aspx")
        Return b
    End Function

    Private Shared Function Campos(ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    <Fact>
    Public Sub PagoALaCuentaSubeElSaldo()
        Dim clave = S.NuevoId()
        Dim num = Empresa("PAGO " & clave)
        Dim b = Pagina("pagos_cuenta", 87)
        Assert.Equal(" Pagos a la Cuenta", b.Texto("Titulo"))
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Equal("PAGO " & clave, b.Texto("LRazonSocial"))
        b.Publicar(Campos("CMonto", "50.25", "CDescripcion", "DEPOSITO"), "BtnAceptar")
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and NumEs = @p1 and TipoMov = 11 and Monto = 50.25 and SaldoAnt = 100 and Saldo = 150.25 and Descripcion = 'DEPOSITO'", num, Estacion)))
        Assert.Equal(150.25D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = 'Pago Cuenta: 50.25'", num)))
        Assert.Null(b.Texto("PanelMovimiento"))
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Equal("Pago Cuenta: PAGO " & clave & ", Monto:50.25", b.Texto("LUltimoMovimiento"))
    End Sub

    <Fact>
    Public Sub CancelacionDePagoBajaElSaldo()
        Dim clave = S.NuevoId()
        Dim num = Empresa("CANC " & clave)
        Dim b = Pagina("canc_pagos_cuenta", 75)
        Assert.Equal(" Cancelacion Pagos a la Cuenta", b.Texto("Titulo"))
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Campos("CMonto", "30", "CDescripcion", "ERROR"), "BtnAceptar")
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and TipoMov = 12 and Monto = 30 and SaldoAnt = 100 and Saldo = 70", num)))
        Assert.Equal(70D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = 'Canc. Pago Cuenta: 30'", num)))
    End Sub

    <Fact>
    Public Sub BuscarMuestraTresEmpresasDeCreditoYMarcaLasSuspendidas()
        Dim clave = S.NuevoId()
        Empresa("A " & clave, tipo:=0)
        Dim suspendida = Empresa("B " & clave, estado:=0), otra = Empresa("C " & clave, tipo:=2, estado:=2)
        Empresa("D " & clave)
        Empresa("E " & clave)
        Dim b = Pagina("pagos_cuenta", 87)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Dim filas = Regex.Matches(b.Html, "<td align=""center"">(\w) " & clave & "</td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value)
        Assert.Equal({"B", "C", "D"}, filas)
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td[^>]*>S</td>\s*<td align=""center"">B ", b.Html)
        Assert.Matches("<tr style=""background-color:White;color:Red;"">\s*<td[^>]*>S</td>\s*<td align=""center"">C ", b.Html)
        Assert.Equal("B " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("SUSPENDIDA", b.Texto("LEstadoOperEmp"))
    End Sub

    <Fact>
    Public Sub ElegirCambiaLaEmpresaDelPago()
        Dim clave = S.NuevoId()
        Dim primera = Empresa("A " & clave), segunda = Empresa("B " & clave)
        Dim b = Pagina("pagos_cuenta", 87)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Dim boton = Regex.Match(b.Html, ">B " & clave & "</td>.*?name=""(DatosEmpresa\$ctl\d+\$ctl00)""", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, boton)
        Assert.Equal("B " & clave, b.Texto("LRazonSocial"))
        b.Publicar(Campos("CMonto", "10", "CDescripcion", "PAGO"), "BtnAceptar")
        Assert.Equal(110D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", segunda)))
        Assert.Equal(100D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", primera)))
    End Sub

    <Fact>
    Public Sub BuscarSinEmpresasAvisa()
        Dim b = Pagina("canc_pagos_cuenta", 75)
        b.Publicar(Campos("CBusqueda", "NINGUNA " & S.NuevoId()), "BtnBuscar")
        Assert.Contains("alert(""No se Encontro Ninguna Empresa"")", b.Html)
        Assert.Null(b.Texto("PanelEmpresa"))
    End Sub

    <Fact>
    Public Sub SinEstacionDeServicioNoSeRegistraElPago()
        Dim clave = S.NuevoId()
        Dim num = Empresa("SINES " & clave)
        Dim b = Pagina("pagos_cuenta", 87, conEstacion:=False)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Campos("CMonto", "10", "CDescripcion", "PAGO"), "BtnAceptar")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=19&ref=", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0", num)))
        Assert.Equal(100D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Theory>
    <InlineData("pagos_cuenta", 75)>
    <InlineData("canc_pagos_cuenta", 87)>
    Public Sub SinLaOpcionNoSeEntra(nombre As String, otraOpcion As Integer)
        Dim b = Pagina(nombre, otraOpcion)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim clave = S.NuevoId()
        Empresa("SALIR " & clave)
        Dim b = Pagina("pagos_cuenta", 87)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub
End Class
