' 065: printable receipts (comprobante_cargo_abono, comprobante_presupuesto, comprobante_modificacion)
' and the error page (its Aceptar button, the names it shows).
<Collection("sitio")>
Public Class ComprobantesTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEmpresa(razon As String) As Object
        Return S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, Colonia, Ciudad, Estado, CodigoPostal, RFC, Telefono, Fax) Values(@p0, 'SG', 'CALLE 1', 'CENTRO', 'MONTERREY', 19, '64000', 'RFC010101AAA', '555', '556') Select @@IDENTITY", razon)
    End Function

    <Fact>
    Public Sub ElComprobanteDeCargoAbonoMuestraElMovimiento()
        Dim empresa = NuevaEmpresa("EMPRESA ABONO")
        Dim mov = S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, SaldoAnt, Saldo, NumEmpresa) Values(0, 'ABONO DE PRUEBA', 150.5, 1000, 849.5, @p0) Select @@IDENTITY", empresa)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_cargo_abono.aspx?NumMov=" & mov)
        Assert.Equal("EMPRESA ABONO (SG)", b.Texto("LRazonSocial"))
        Assert.Equal("MONTERREY, NUEVO LEON C.P.:64000", b.Texto("LCiudad"))
        Assert.Equal("ABONO", b.Texto("LTipoMov"))
        Assert.Equal("ABONO DE PRUEBA", b.Texto("LDescripcion"))
        Assert.Equal("$1,000.00", b.Texto("LSaldoAnt"))
        Assert.Equal("$150.50", b.Texto("LMonto"))
        Assert.Equal("$849.50", b.Texto("LSaldo"))
        Assert.Equal(CStr(mov), b.Texto("LNumMov"))
        Assert.False(String.IsNullOrEmpty(b.Texto("LRazonSocialCR")))
    End Sub

    <Fact>
    Public Sub ElComprobanteDePresupuestoSeparaElAnteriorDelNuevo()
        Dim empresa = NuevaEmpresa("EMPRESA PRESUPUESTO")
        Dim conductor = S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre) Values(@p0, 'JUAN PEREZ', 'JUANP') Select @@IDENTITY", empresa)
        Dim usuario = S.Valor("Select NumUsuario From TUsuarios Where Identificador = @p0", S.NuevoUsuario())
        Dim folio = S.Valor("Insert TBitacora(NumUsuario, NumEmpresa, NumConductor, NumVehiculo, Descripcion) Values(@p0, @p1, @p2, 0, 'JUANP Presupuesto 100.00 --> 250.00') Select @@IDENTITY", usuario, empresa, conductor)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_presupuesto.aspx?Folio=" & folio & "&NumUsuario=" & usuario)
        Assert.Equal(CStr(S.Valor("Select SobreNombre From TUsuarios Where NumUsuario = @p0", usuario)), b.Texto("LUsuario"))
        Assert.Equal("EMPRESA PRESUPUESTO (SG)", b.Texto("LRazonSocial"))
        Assert.Equal("Datos de el Conductor", b.Texto("LDatos"))
        Assert.Equal("Nombre: JUAN PEREZ", b.Texto("LNombre"))
        Assert.Equal("Sobre Nombre: JUANP", b.Texto("LPlacas"))
        Assert.Equal("100.00", b.Texto("LPresupuestoAnt").Trim())
        Assert.Equal("250.00", b.Texto("LPresupuesto"))
        Assert.Contains("window.print();", b.Html)
    End Sub

    <Fact>
    Public Sub ElPresupuestoDeUnVehiculoRemotoMuestraPlacas()
        Dim empresa = NuevaEmpresa("EMPRESA VEHICULO")
        Dim vehiculo = S.Valor("Insert TVehiculos(NumEmpresa, Descripcion, Placas) Values(@p0, 'CAMION', 'ABC123') Select @@IDENTITY", empresa)
        Dim folio = S.Valor("Insert TBitacora(NumEmpresa, NumConductor, NumVehiculo, Descripcion) Values(@p0, 0, @p1, 'ABC123 Presupuesto 300 --> 500') Select @@IDENTITY", empresa, vehiculo)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_presupuesto.aspx?Folio=" & folio & "&NumUsuario=-1")
        Assert.Equal("REMOTO", b.Texto("LUsuario"))
        Assert.Equal("Datos de el Vehiculo", b.Texto("LDatos"))
        Assert.Equal("Descripcion: CAMION", b.Texto("LNombre"))
        Assert.Equal("Placas: ABC123", b.Texto("LPlacas"))
        Assert.Equal("500", b.Texto("LPresupuesto"))
    End Sub

    <Fact>
    Public Sub ElComprobanteDeModificacionMuestraLaCuentaDelVehiculo()
        Dim empresa = NuevaEmpresa("EMPRESA MODIFICA")
        Dim vehiculo = S.Valor("Insert TVehiculos(NumEmpresa, Descripcion, Placas, CreditoMax, CargaMax, CargaMaxPeriodo, TipoSaldo, FechaCaducidad, DiasAutSem, DiasAut, HorasAut) " &
                               "Values(@p0, 'CAMION', 'XYZ987', 500, 80, 400, 2, '2027-01-31', '1010101', '0000000000000000000000000000000', '000000001111111111000000') Select @@IDENTITY", empresa)
        Dim magna = S.Valor("Insert TProductos(Descripcion) Values('MAGNA') Select @@IDENTITY")
        Dim diesel = S.Valor("Insert TProductos(Descripcion) Values('DIESEL') Select @@IDENTITY")
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('v', @p0, @p1)", vehiculo, magna)
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('v', @p0, @p1)", vehiculo, diesel)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_modificacion.aspx?NumVehiculo=" & vehiculo & "&CreditoMaxAnt=300&Bitacora=XYZ987%20Modificacion%20300%20--%3E%20500&NumUsuario=-1")
        Assert.Equal("REMOTO", b.Texto("LUsuario"))
        Assert.Equal("EMPRESA MODIFICA (SG)", b.Texto("LRazonSocial"))
        Assert.Equal("Placas: XYZ987", b.Texto("LPlacas"))
        Assert.Equal("Presupuesto: 500.00 PESOS", b.Texto("CCreditoMax"))
        Assert.Equal("80.00 Litros", b.Texto("CCargaMax"))
        Assert.Equal("ACUMULABLE", b.Texto("CTipoSaldo"))
        Assert.Equal("31/01/2027", b.Texto("CFechaCaducidad"))
        Assert.Equal("MAGNA, DIESEL", b.Texto("ProductosAut"))
        Assert.Equal("Presupuesto Anterior: 300", b.Texto("LPresupuestoAnt"))
        Assert.Equal("XYZ987 Modificacion 300 --> 500", b.Texto("LBitacora"))
        Assert.Contains("value=""1010101""", b.Html)
        Assert.Contains("value=""000000001111111111000000""", b.Html)
        Assert.Contains("value=""7"" name=""DiasAutorizados""", b.Html)
        ' TipoSaldo 2: only the free-load block shows.
        Assert.Matches("display:inline"">\s*<tr><td>Carga M&aacute;xima por Periodo", b.Html)
        Assert.Matches("display:none"">\s*<tr><td>Presupuesto Manual", b.Html)
    End Sub

    <Fact>
    Public Sub ElComprobanteDeUnConductorConDiasDelMesMuestraLaListaMensual()
        Dim empresa = NuevaEmpresa("EMPRESA CONDUCTOR")
        Dim conductor = S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre, TipoSaldo, FechaCaducidad, DiasAutSem, DiasAut) Values(@p0, 'ANA LOPEZ', 'ANAL', 3, '2027-02-01', '0000000', '1100000000000000000000000000001') Select @@IDENTITY", empresa)
        Dim diesel = S.Valor("Insert TProductos(Descripcion) Values('DIESEL') Select @@IDENTITY")
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('c', @p0, @p1)", conductor, diesel)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_modificacion.aspx?NumConductor=" & conductor & "&CreditoMaxAnt=0&Bitacora=x&NumUsuario=-1")
        Assert.Equal("Datos de el Conductor", b.Texto("LDatos"))
        Assert.Equal("Nombre: ANA LOPEZ", b.Texto("LNombre"))
        Assert.Equal("Sobre Nombre: ANAL", b.Texto("LPlacas"))
        Assert.Equal("PRESUPUESTO", b.Texto("CTipoSaldo"))
        Assert.Equal("DIESEL", b.Texto("ProductosAut"))
        Assert.Contains("value=""31"" name=""DiasAutorizados""", b.Html)
        Assert.Contains("value=""1100000000000000000000000000001""", b.Html)
        Assert.Matches("display:inline"">\s*<tr><td>Presupuesto Manual", b.Html)
    End Sub

    <Fact>
    Public Sub ConConductorYVehiculoElComprobanteEtiquetaAlVehiculo()
        Dim empresa = NuevaEmpresa("EMPRESA AMBOS")
        Dim conductor = S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre) Values(@p0, 'LUIS DIAZ', 'LUISD') Select @@IDENTITY", empresa)
        Dim vehiculo = S.Valor("Insert TVehiculos(NumEmpresa, Descripcion, Placas, TipoSaldo, FechaCaducidad, DiasAutSem, DiasAut) Values(@p0, 'PIPA', 'PQR456', 3, '2027-02-01', '1111111', '0000000000000000000000000000000') Select @@IDENTITY", empresa)
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_modificacion.aspx?NumConductor=" & conductor & "&NumVehiculo=" & vehiculo & "&CreditoMaxAnt=0&Bitacora=x&NumUsuario=-1")
        Assert.Equal("Datos de el Vehiculo", b.Texto("LDatos"))
        Assert.Equal("Descripcion: PIPA", b.Texto("LNombre"))
        Assert.Equal("Placas: PQR456", b.Texto("LPlacas"))
    End Sub

    <Fact>
    Public Sub SinRegistroLosComprobantesVanALaPaginaDeError()
        Dim b As New Navegador(S)
        b.Abrir("comunes/comprobante_cargo_abono.aspx?NumMov=999999")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=-1", b.Redireccion)
        b.Abrir("comunes/comprobante_presupuesto.aspx?Folio=999999&NumUsuario=-1")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=-1", b.Redireccion)
        ' Neither a driver nor a vehicle.
        b.Abrir("comunes/comprobante_modificacion.aspx?NumUsuario=-1")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=-1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ElBotonAceptarDeLaPaginaDeErrorRegresa()
        Dim b As New Navegador(S)
        b.Abrir("comunes/error.aspx?back=-2&err=0&ref=X&error=falla")
        Assert.Matches("<input onclick=""history.go\(-2\)"" type=""button"" value=""Aceptar""", b.Html)
        b.Abrir("comunes/error.aspx?back=0&err=0&ref=X&error=falla")
        Assert.Contains("<input onclick=""location='/centro/selvoto.aspx';"" type=""button""", b.Html)
    End Sub

    <Fact>
    Public Sub LaPaginaDeErrorMuestraElNombreGuardadoComoTexto()
        ' a name imported from a company file keeps its '<' and '&'; modifica_empresa sends err=3 for a repeated RFC
        Dim empresa = NuevaEmpresa("FLETES <NORTE> & CIA")
        Dim b As New Navegador(S)
        b.Abrir("comunes/error.aspx?back=-1&err=3&ref=" & empresa)
        Assert.Contains("Raz&oacute;n Social: FLETES &lt;NORTE&gt; &amp; CIA", b.Html)
        ' err=212 names a price change by its number
        Dim cambio = S.Valor("Insert TCambiosDePrecio(FechaDeEjecucion) Values('2026-12-01 10:00') Select @@IDENTITY")
        b.Abrir("comunes/error.aspx?back=-2&err=212&ref=" & cambio)
        Assert.Equal("NumCambioDePrecio: " & CStr(cambio), b.Texto("Label2"))
    End Sub
End Class
