' 027: editing a company (empresas/modifica_empresa.aspx): open it with its lists, departments
' and products, and save it.
<Collection("sitio")>
Public Class ModificarEmpresaTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with every column the page reads; its RFC has the 18 characters the page splits.
    Private Function Empresa(clave As String, Optional tipo As Integer = 1, Optional credito As Decimal = 5000, Optional saldo As Decimal = 0) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, Ciudad, Estado, Colonia, CodigoPostal, RFC, CURP, Telefono, Fax, CodAccesoRem, " &
            "SecDespCond, SecDespVehi, CreditoMaximo, TipoEmpresa, Saldo, DiasDeCorte, DiasDeCorteSem, FechaCaducidad, NumeroCuenta, Email, NumCtaPagoDefault, TipoPagoDefault, Firma) " &
            "Values(@p0, @p1, 'CALLE 1', 'CIUDAD', 5, 'CENTRO', '12345', @p2, '', '555', '556', 'COD', 3, 4, @p3, @p4, @p5, '1000000000000000000000000000000', '0000000', '20301231', '', 'a@b.c', '', 2, 7) Select @@IDENTITY",
            "EMPRESA " & clave, clave, clave & "XYZ123", credito, tipo, saldo))
    End Function

    Private Function Depto(empresa As Integer, nombre As String) As Integer
        Return CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, @p1, 'C1') Select @@IDENTITY", empresa, nombre))
    End Function

    Private Function Estacion() As Integer
        Dim num = CInt(S.Valor("Select isnull(Max(NumEs), 0) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas) Values(@p0, @p1)", num, "ES" & num)
        Return num
    End Function

    Private Function Abrir(empresa As Integer, Optional opcion As Integer = 12) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion))
        b.Abrir("empresas/modifica_empresa.aspx?NumEmpresa=" & empresa)
        Return b
    End Function

    <Fact>
    Public Sub AbrirMuestraLaEmpresaSusDepartamentosYProductos()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave), d = Depto(num, "NORTE"), es = Estacion()
        S.Valor("Insert TEstacionesAut(NumEs, NumDepto) Values(@p0, @p1)", es, d)
        S.Valor("Insert TConductores(NumEmpresa, NumDepto, Nombre) Values(@p0, @p1, 'JUAN')", num, d)
        S.Valor("Insert TProductosAut Values('e', @p0, 2)", num)
        Dim b = Abrir(num)
        Assert.Matches("value=""EMPRESA " & clave & """[^>]*id=""CRazonSocial""", b.Html)
        Assert.Matches("value=""" & clave & "X""[^>]*id=""CRFC""", b.Html)
        Assert.Matches("value=""YZ123""[^>]*id=""CRFC2""", b.Html)
        Assert.Contains("value=""31/12/2030""", b.Html)
        Assert.Matches("<option selected=""selected"" value=""2"">CHEQUE", b.Html)
        Assert.Matches("value=""1000000000000000000000000000000""", b.Html)
        Assert.Matches("<option value=""" & d & "#NORTE#1#0#C1#[^""]*#" & es & "\$ES" & es & """>NORTE</option>", b.Html)
        Assert.Matches("<select name=""ProductosAut""[^>]*>\s*<option value=""2"">", b.Html)
        Assert.Matches("id=""EstacionesDispNuevos""[^>]*value=""[^""]*" & es & "\$ES" & es, b.Html)
    End Sub

    <Fact>
    Public Sub GuardarActualizaEmpresaDepartamentosProductosYBitacora()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave), d = Depto(num, "NORTE"), es1 = Estacion(), es2 = Estacion()
        S.Valor("Insert TEstacionesAut(NumEs, NumDepto) Values(@p0, @p1)", es1, d)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", "NUEVA " & clave}, {"CTipoPago", "3"}, {"CFechaCaducidad", "15/06/2031"},
                   {"Deptos", d & "#SUR#0#0#C2##" & es2 & "$X," & "-1#OESTE#0#0#C3##" & es1 & "$Y"}, {"ProductosAut", "3"}}, "BtnAceptar")
        Assert.StartsWith("/centro/empresas/listar_empresas.aspx?opcion=12&idenvalidar=", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0 and RazonSocial = @p1 and TipoPagoDefault = 3 and Firma = 0 and FechaCaducidad = '20310615' and RFC = @p2",
                                     num, "NUEVA " & clave, clave & "XYZ123")))
        Assert.Equal(es2, CInt(S.Valor("Select a.NumEs From TEstacionesAut a, TDeptos d Where a.NumDepto = d.NumDepto and d.NumDepto = @p0 and d.Descripcion = 'SUR' and d.CodAccesoRem = 'C2'", d)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEstacionesAut Where NumDepto = @p0", d)))
        Assert.Equal(es1, CInt(S.Valor("Select a.NumEs From TEstacionesAut a, TDeptos d Where a.NumDepto = d.NumDepto and d.NumEmpresa = @p0 and d.Descripcion = 'OESTE'", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'e' and NumRegistro = @p0 and Producto = 3", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = @p1", num, "Modif de Empresa: NUEVA " & clave)))
    End Sub

    ' An RFC without a suffix (12 characters) is saved as it was, and the company still signs in
    ' remotely with it (049's movil.aspx).
    <Fact>
    Public Sub RfcSinSufijoNoCambiaAlGuardar()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        S.Valor("Update TEmpresas Set RFC = @p0 Where NumEmpresa = @p1", clave, num)
        Dim b = Abrir(num)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.StartsWith("/centro/empresas/listar_empresas.aspx", b.Redireccion)
        Assert.Equal(clave, CStr(S.Valor("Select RTrim(RFC) From TEmpresas Where NumEmpresa = @p0", num)))
        b = New Navegador(S)
        b.Abrir("remoto/movil.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CRFC", clave}, {"CClave", "COD"}, {"BtnAceptar.x", "5"}, {"BtnAceptar.y", "5"}})
        Assert.Equal("/centro/remoto/selvoto_remoto.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinDiasDeFacturacionNoGuarda()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", "OTRA " & clave}, {"VarDiasFacturacionMensual", New String("0"c, 31)}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, CStr(S.Valor("Select RazonSocial From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Fact>
    Public Sub NombreDeOtraEmpresaSeRechaza()
        Dim clave = S.NuevoId(), otra = S.NuevoId()
        Dim num = Empresa(clave), numOtra = Empresa(otra)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", "EMPRESA " & otra}}, "BtnAceptar")
        Assert.Contains("err=1&ref=" & numOtra & "&", b.Redireccion)
        Assert.Equal("EMPRESA " & clave, CStr(S.Valor("Select RazonSocial From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Theory>
    <InlineData(1, 5000, 0, "0", "No se puede Dar de alta la Empresa de Efectivo o Esporadica si el Credito Maximo es diferente de CERO")>
    <InlineData(1, 0, 50, "2", "No se puede Cambiar el Tipo de Empresa si el Saldo no es CERO")>
    Public Sub ReglasDelTipoDeEmpresa(tipo As Integer, credito As Decimal, saldo As Decimal, nuevoTipo As String, mensaje As String)
        Dim num = Empresa(S.NuevoId(), tipo, credito, saldo)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoEmpresa", nuevoTipo}}, "BtnAceptar")
        Assert.Contains("err=-1&ref=" & mensaje, Uri.UnescapeDataString(b.Redireccion))
        Assert.Equal(tipo, CInt(S.Valor("Select TipoEmpresa From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Fact>
    Public Sub DepartamentoQuitadoSeBorraSoloSinMovimientos()
        Dim num = Empresa(S.NuevoId())
        Dim libre = Depto(num, "A"), conMovs = Depto(num, "B"), queda = Depto(num, "C")
        S.Valor("Insert TMovs(NumEmpresa, NumDepto, TipoMov) Values(@p0, @p1, 1)", num, conMovs)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"Deptos", queda & "#C#0#0#C1##"}}, "BtnAceptar")
        Assert.StartsWith("/centro/empresas/listar_empresas.aspx", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TDeptos Where NumDepto = @p0", libre)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TDeptos Where NumDepto in (@p0, @p1)", conMovs, queda)))
    End Sub

    ' A ticked product is added even when an authorised one's number contains it (1 within 11),
    ' and the authorised ones not ticked are removed.
    <Fact>
    Public Sub ProductosMarcadosSonLosAutorizados()
        Dim num = Empresa(S.NuevoId())
        S.Valor("Insert TProductosAut Values('e', @p0, 11)", num)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"ProductosAut", "1"}}, "BtnAceptar")
        Assert.StartsWith("/centro/empresas/listar_empresas.aspx", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Sum(Producto) From TProductosAut Where TipoRegistro = 'e' and NumRegistro = @p0", num)))
    End Sub

    <Fact>
    Public Sub SinLaOpcion12NoSeAbre()
        Dim num = Empresa(S.NuevoId())
        Dim b = Abrir(num, 13)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EmpresaInexistenteDaError160()
        Dim b = Abrir(-5)
        Assert.Contains("err=160&ref=-5&", b.Redireccion)
    End Sub
End Class
