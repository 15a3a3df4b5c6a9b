' 043: modifica_vehiculos2 (its ASP class on vehiculos_modifica_vehiculos2), the confirmation of 014's mass
' change of vehicles at /centro/vehiculos/modifica_vehiculos2.aspx: it shows the chosen settings and writes
' them to all the company's vehicles, those of chosen departments or the chosen vehicles.
<Collection("sitio")>
Public Class ModificacionMasivaVehiculosTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, FechaCaducidad, SecDespVehi, CargaMaxpVenta) Values(@p0, 'MM', 'RFCM', 1, '2027-12-31', 4, 50) Select @@IDENTITY", nombre))
    End Function

    Private Function Depto(empresa As Integer, descripcion As String) As Integer
        Return CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, @p1) Select @@IDENTITY", empresa, descripcion))
    End Function

    Private Function Vehiculo(empresa As Integer, depto As Integer, placas As String) As Integer
        Return CInt(S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Descripcion, Placas, CargaMax) Values(@p0, @p1, 'UNIDAD', @p2, 10) Select @@IDENTITY", empresa, depto, placas))
    End Function

    Private Function CargaMax(vehiculo As Integer) As Decimal
        Return CDec(S.Valor("Select CargaMax From TVehiculos Where NumVehiculo = @p0", vehiculo))
    End Function

    ' 014's mass change with those settings chosen, then the confirmation page it sends to.
    Private Function Confirmacion(empresa As Integer, cambios As Dictionary(Of String, String)) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 32))
        b.Abrir("vehiculos/modifica_vehiculos.aspx?opcion=32&NumEmpresa=" & empresa)
        b.Publicar(cambios, "BtnAceptar")
        b.Abrir(b.Redireccion)
        Return b
    End Function

    Private Shared Function CargaMax75() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"CheckBox4", "on"}, {"CCargaMax", "75"}}
    End Function

    <Fact>
    Public Sub AbrirMuestraLosCambiosElegidosYLaEmpresa()
        Dim num = Empresa("MASIVA2")
        Dim d = Depto(num, "ZONA")
        Dim v = Vehiculo(num, d, "PLM1")
        Dim b = Confirmacion(num, New Dictionary(Of String, String) From {
            {"CheckBox4", "on"}, {"CCargaMax", "75"}, {"CheckBox10", "on"}, {"ddEstadoOper", "0"}})
        Assert.Equal("Modificacion Masiva de Vehiculos", b.Texto("Titulo"))
        Assert.Equal("MASIVA2", b.Texto("CRazonSocial"))
        Assert.Equal("75", b.Texto("LCargaMax"))
        Assert.Equal("SUSPENDIDO", b.Texto("LEstadoOper"))
        Assert.DoesNotContain("id=""Panel1""", b.Html)
        Assert.DoesNotContain("id=""Panel5""", b.Html)
        Assert.Matches("<input[^>]*id=""ChkDeptos_0""[^>]*checked", b.Html)
    End Sub

    ' All the settings at once, for every vehicle of the company and none of another's.
    <Fact>
    Public Sub AceptarCambiaTodosLosVehiculosDeLaEmpresa()
        Dim num = Empresa("TODOS"), otra = Empresa("OTRA")
        Dim v1 = Vehiculo(num, Depto(num, "UNO"), "T1"), v2 = Vehiculo(num, Depto(num, "DOS"), "T2")
        Dim ajeno = Vehiculo(otra, Depto(otra, "AJENO"), "T3")
        Dim b = Confirmacion(num, New Dictionary(Of String, String) From {
            {"CheckBox1", "on"}, {"CSecDespVehi", "2"}, {"CheckBox2", "on"}, {"CTipoSaldo", "1"},
            {"CheckBox3", "on"}, {"CTipoPeriodo", "4"}, {"CCargaMaxPeriodo", "900"}, {"CUnidadDeSaldo", "1"},
            {"CheckBox4", "on"}, {"CCargaMax", "75"}, {"CheckBox5", "on"}, {"CFechaCaducidad", "15/06/2028"},
            {"CheckBox9", "on"}, {"COpcion1Vehi", "1"}, {"CheckBox10", "on"}, {"ddEstadoOper", "0"}})
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1", b.Redireccion)
        For Each v In {v1, v2}
            Assert.Equal(1, CInt(S.Valor("Select Count(*) From TVehiculos Where NumVehiculo = @p0 and SecDespacho = 2 and TipoSaldo = 1 and TipoPeriodo = 4 " &
                                         "and CargaMaxPeriodo = 900 and UnidadDeSaldo = 1 and CargaMax = 75 and FechaCaducidad = '20280615' " &
                                         "and Opciones like '1%' and EstadoOper = 0", v)))
        Next
        Assert.Equal(10D, CargaMax(ajeno))
    End Sub

    <Fact>
    Public Sub AceptarCambiaSoloLosDepartamentosElegidos()
        Dim num = Empresa("DEPTOS")
        Dim uno = Depto(num, "UNO"), dos = Depto(num, "DOS")
        Dim v1 = Vehiculo(num, uno, "D1"), v2 = Vehiculo(num, dos, "D2")
        Dim b = Confirmacion(num, CargaMax75())
        b.Publicar(New Dictionary(Of String, String) From {{"ChkDeptos", "2"}}, "ChkDeptos$1", evento:=True)
        Assert.Contains("id=""PanelDeptos""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"Deptos", dos.ToString()}}, "BtnAceptar")
        Assert.Equal("/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1", b.Redireccion)
        Assert.Equal(10D, CargaMax(v1))
        Assert.Equal(75D, CargaMax(v2))
    End Sub

    <Fact>
    Public Sub AceptarCambiaSoloLosVehiculosElegidos()
        Dim num = Empresa("VEHICULOS")
        Dim d = Depto(num, "FLOTA")
        Dim v1 = Vehiculo(num, d, "V1"), v2 = Vehiculo(num, d, "V2")
        Dim b = Confirmacion(num, CargaMax75())
        b.Publicar(New Dictionary(Of String, String) From {{"ChkDeptos", "3"}}, "ChkDeptos$2", evento:=True)
        Assert.Matches("(?s)id=""Vehiculos""[^>]*>.*<option value=""" & v1 & """>FLOTA-V1-UNIDAD</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"Vehiculos", v1.ToString()}}, "BtnAceptar")
        Assert.Equal(75D, CargaMax(v1))
        Assert.Equal(10D, CargaMax(v2))
    End Sub

    ' Authorised products chosen alone: the vehicle gets them in place of its own and keeps its dispatch sequence.
    <Fact>
    Public Sub AceptarGuardaLosProductosAutorizados()
        Dim num = Empresa("PRODUCTOS")
        Dim v = Vehiculo(num, Depto(num, "PIPAS"), "PR1")
        Dim magna = S.Valor("Insert TProductos(Descripcion, Tipo) Values('MAGNA MASIVA', 0) Select @@IDENTITY")
        Dim diesel = S.Valor("Insert TProductos(Descripcion, Tipo) Values('DIESEL MASIVA', 0) Select @@IDENTITY")
        For Each autorizado In {({"e", num, magna}), ({"e", num, diesel}), ({"v", v, magna})}
            S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values(@p0, @p1, @p2)", autorizado)
        Next
        S.Valor("Update TVehiculos Set SecDespacho = 3 Where NumVehiculo = @p0", v)
        Dim b = Confirmacion(num, New Dictionary(Of String, String) From {{"CheckBox8", "on"}, {"ProductosAut", diesel.ToString()}})
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1", b.Redireccion)
        Assert.Equal(CInt(diesel), CInt(S.Valor("Select Min(Producto) From TProductosAut Where TipoRegistro = 'v' and NumRegistro = @p0 Having Count(*) = 1", v)))
        Assert.Equal(3, CInt(S.Valor("Select SecDespacho From TVehiculos Where NumVehiculo = @p0", v)))
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 34))
        b.Abrir("vehiculos/modifica_vehiculos2.aspx?NumEmpresa=" & Empresa("NEGADA"))
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
