' Part 054: a company's own profile (consulta_empresa_remoto) at remoto/empresasremoto/, entered with
' ?Bandera=1&CRFC&CCodAccesoRem: its data, its billing and authorised day masks, its departments
' (paged) and its authorised products.
<Collection("sitio")>
Public Class ConsultaEmpresaRemotoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "remoto/empresasremoto/consulta_empresa_remoto.aspx"
    Private Shared ReadOnly Ceros31 As String = StrDup(31, "0"c)

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with every field the page shows and the given masks; gives back (number, RFC).
    Private Function NuevaEmpresa(corte As String, corteSem As String, aut As String, autSem As String) As (Empresa As Integer, Rfc As String)
        Dim rfc = "C" & S.NuevoId()
        Dim empresa = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, Colonia, Ciudad, Estado, CodigoPostal, RFC, Telefono, Fax, CodAccesoRem, " &
                                   "TipoEmpresa, EstadoOper, CreditoMaximo, Saldo, FechaCaducidad, CargaMaxpVenta, SecDespCond, TipoPeriodo, UnidadDeSaldo, TipoSaldo, " &
                                   "DiasDeCorte, DiasDeCorteSem, DiasAut, DiasAutSem, HorasAut) " &
                                   "Values('CONSULTA', 'CON', 'CALLE 2', 'NORTE', 'LEON', 11, '37000', @p0, '477', '478', 'acceso', 1, 1, 5000, 1200.5, '2030-12-31', 80, 1, 4, 1, 2, " &
                                   "@p1, @p2, @p3, @p4, '000000001111111111000000') Select @@IDENTITY", rfc, corte, corteSem, aut, autSem))
        Return (empresa, rfc)
    End Function

    Private Function Abrir(e As (Empresa As Integer, Rfc As String), Optional codigo As String = "acceso") As Navegador
        Dim b As New Navegador(S)
        b.Abrir(Pagina & "?Bandera=1&CRFC=" & e.Rfc & "&CCodAccesoRem=" & codigo)
        Return b
    End Function

    Private Shared Function Oculto(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "id=""" & id & """ type=""hidden"" value=""([^""]*)""").Groups(1).Value
    End Function

    <Fact>
    Public Sub LaEmpresaVeSusDatosDepartamentosYProductos()
        Dim e = NuevaEmpresa(Ceros31, "0100000", StrDup(31, "1"c), "1111100")
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'VENTAS', 'cdv') Select @@IDENTITY", e.Empresa)
        S.Valor("Insert TConductores(NumEmpresa, NumDepto, Nombre) Values(@p0, @p1, 'JUAN')", e.Empresa, depto)
        S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Descripcion) Values(@p0, @p1, 'TSURU')", e.Empresa, depto)
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('e', @p0, 3)", e.Empresa)
        Dim b = Abrir(e)
        Assert.Equal("CONSULTA", b.Texto("CRazonSocial"))
        Assert.Equal("acceso", b.Texto("CCodAccesoRem"))
        Assert.Equal("GUANAJUATO", b.Texto("CEstado"))
        Assert.Equal("CREDITO", b.Texto("CTipoEmpresa"))
        Assert.Equal("ACTIVA", b.Texto("CEstadoOper"))
        Assert.Equal("CONDUCTOR", b.Texto("CSecDespCond"))
        Assert.Equal("MENSUAL", b.Texto("CTipoPeriodo"))
        Assert.Equal("LITROS", b.Texto("CUnidadDeSaldo"))
        Assert.Equal("ACUMULABLE", b.Texto("CTipoSaldo"))
        Assert.Equal("1 Conductores", b.Texto("CNumConductores"))
        Assert.Equal("1 Vehiculos", b.Texto("CNumVehiculos"))
        Assert.Equal("31/12/2030", b.Texto("CFechaCaducidad"))
        Assert.Equal("80.0000 Litros", b.Texto("CCargaMaxpVenta"))
        ' Billing weekly only (the monthly mask is all zeros); authorised days both ways.
        Assert.Contains("value=""7"" name=""DiasFacturacion""", b.Html)
        Assert.Contains("onclick=""ver(&#39;T1&#39;,11);""", b.Html)
        Assert.Equal("0100000", Oculto(b, "VarDiasFacturacionSemanal"))
        Assert.Equal(Ceros31, Oculto(b, "VarDiasFacturacionMensual"))
        Assert.Contains("value=""-1"" name=""DiasAutorizados""", b.Html)
        Assert.Equal("1111100", Oculto(b, "VarDiasAutorizadosSemanal"))
        Assert.Equal("000000001111111111000000", Oculto(b, "VarHorasAutorizadas"))
        Assert.Contains("<td>" & depto & "</td><td>VENTAS</td><td>cdv</td><td>1</td><td>1</td>", b.Html)
        Assert.Contains(">DIESEL</option>", b.Html)
        ' The company stays signed in for later requests.
        b.Abrir(Pagina)
        Assert.Equal("CONSULTA", b.Texto("CRazonSocial"))
    End Sub

    <Fact>
    Public Sub FacturacionMensualYAutorizadosSemanal()
        Dim e = NuevaEmpresa("1000000000000001000000000000000", "0000000", Ceros31, "0111110")
        Dim b = Abrir(e)
        Assert.Contains("value=""31"" name=""DiasFacturacion""", b.Html)
        Assert.Contains("onclick=""ver(&#39;T1&#39;,12);""", b.Html)
        Assert.Equal("1000000000000001000000000000000", Oculto(b, "VarDiasFacturacionMensual"))
        Assert.Equal("0000000", Oculto(b, "VarDiasFacturacionSemanal"))
        Assert.Contains("value=""7"" name=""DiasAutorizados""", b.Html)
        Assert.Contains("onclick=""ver(&#39;T2&#39;,4);""", b.Html)
        Assert.Equal("0111110", Oculto(b, "VarDiasAutorizadosSemanal"))
        Assert.Equal(Ceros31, Oculto(b, "VarDiasAutorizadosMensual"))
    End Sub

    <Fact>
    Public Sub FacturacionAmbasYAutorizadosMensual()
        Dim e = NuevaEmpresa("0000000000000001000000000000000", "1000000", "1111111111111110000000000000000", "0000000")
        Dim b = Abrir(e)
        Assert.Contains("value=""-1"" name=""DiasFacturacion""", b.Html)
        Assert.Contains("onclick=""ver(&#39;T1&#39;,11);ver(&#39;T1&#39;,12);""", b.Html)
        Assert.Equal("1000000", Oculto(b, "VarDiasFacturacionSemanal"))
        Assert.Contains("value=""31"" name=""DiasAutorizados""", b.Html)
        Assert.Contains("onclick=""ver(&#39;T2&#39;,5);""", b.Html)
        Assert.Equal("1111111111111110000000000000000", Oculto(b, "VarDiasAutorizadosMensual"))
        Assert.Equal("0000000", Oculto(b, "VarDiasAutorizadosSemanal"))
    End Sub

    <Fact>
    Public Sub LosDepartamentosSePaginan()
        Dim e = NuevaEmpresa(Ceros31, "0100000", StrDup(31, "1"c), "1111111")
        For i = 1 To 11
            S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, @p1, 'c')", e.Empresa, "DEPTO " & i.ToString("00"))
        Next
        Dim b = Abrir(e)
        Assert.Contains("<td>DEPTO 10</td>", b.Html)
        Assert.DoesNotContain("<td>DEPTO 11</td>", b.Html)
        Dim siguiente = Regex.Match(b.Html, "__doPostBack\(&#39;(Deptos[^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, siguiente, evento:=True)
        Assert.Contains("<td>DEPTO 11</td>", b.Html)
        Assert.DoesNotContain("<td>DEPTO 01</td>", b.Html)
    End Sub

    <Fact>
    Public Sub UnCodigoEquivocadoNoMuestraNada()
        Dim e = NuevaEmpresa(Ceros31, "0100000", StrDup(31, "1"c), "1111111")
        Dim b = Abrir(e, codigo:="otro")
        Assert.Equal("", b.Texto("CRazonSocial"))
        Assert.Equal("", b.Texto("CCodAccesoRem"))
        Assert.Equal("", Oculto(b, "VarDiasFacturacionSemanal"))
    End Sub
End Class
