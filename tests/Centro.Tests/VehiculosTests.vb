' 014: the central vehicle pages under /centro/vehiculos/: companies list (listar_empresas_vehiculo),
' a company's vehicles (listar_vehiculos), vehicles of every company (listar_solo_vehiculos), the
' companies list for adding a vehicle (listar_alta_vehiculo) and the mass change (modifica_vehiculos).
<Collection("sitio")>
Public Class VehiculosTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, Optional tipo As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, FechaCaducidad) Values(@p0, 'SG', 'RFCV', @p1, 10.456, '2027-12-31') Select @@IDENTITY", nombre, tipo))
    End Function

    Private Function Vehiculo(empresa As Integer, descripcion As String, Optional identificador As String = Nothing,
                              Optional unidad As Integer = 0, Optional tipoSaldo As Integer = 0) As Integer
        Return CInt(S.Valor("Insert TVehiculos(NumEmpresa, Descripcion, Placas, Identificador, CreditoMax, UnidadDeSaldo, TipoSaldo) Values(@p0, @p1, 'PL', @p2, 250, @p3, @p4) Select @@IDENTITY",
                            empresa, descripcion, If(identificador, S.NuevoId()), unidad, tipoSaldo))
    End Function

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    ' The postback target of a row's command in that grid, "" when the row has none.
    Private Shared Function Comando(b As Navegador, grid As String, num As Integer, Optional control As String = "ctl00") As String
        Dim fila = Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Match(fila, "__doPostBack\(&#39;(" & grid & "\$ctl\d+\$" & control & ")&#39;").Groups(1).Value
    End Function

    ' The companies list of that option, searched for the text.
    Private Function Empresas(opcion As Integer, busqueda As String, Optional masiva As Boolean = False) As Navegador
        Dim b = Sesion(91, opcion)
        b.Abrir("vehiculos/listar_empresas_vehiculo.aspx?opcion=" & opcion & If(masiva, "&M=1", ""))
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", busqueda}}, "BtnBuscar")
        Return b
    End Function

    ' A company's vehicles under that option.
    Private Function Vehiculos(opcion As Integer, empresa As Integer) As Navegador
        Dim b = Sesion(91, opcion)
        b.Abrir("vehiculos/listar_vehiculos.aspx?opcion=" & opcion & "&NumEmpresa=" & empresa)
        Return b
    End Function

    ' The vehicles of every company matching the text, reached the way the companies list sends there.
    Private Function SoloVehiculos(opcion As Integer, busqueda As String) As Navegador
        Dim b = Sesion(91, opcion)
        b.Abrir("vehiculos/listar_empresas_vehiculo.aspx?opcion=" & opcion)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", busqueda}}, "BtnBuscarVehiculo")
        b.Abrir(b.Redireccion)
        Return b
    End Function

    <Fact>
    Public Sub ListaDeEmpresasConTituloDeLaOpcion()
        Dim clave = S.NuevoId()
        Dim num = Empresa("FLOTA " & clave)
        Dim b = Empresas(32, clave, masiva:=True)
        Assert.Equal("Selección de Empresas para Modificacion Masiva de Vehiculos", b.Texto("Titulo"))
        Assert.Contains("<td>" & num & "</td><td>1</td><td>CR</td><td>FLOTA " & clave & "</td><td>SG</td><td>RFCV</td><td>$10.46</td>", b.Html)
    End Sub

    <Fact>
    Public Sub LasEmpresasEsporadicasSoloSiSePiden()
        Dim clave = S.NuevoId()
        Dim num = Empresa("ESPORADICA " & clave, 3)
        Dim b = Empresas(34, clave)
        Assert.DoesNotContain("<td>" & num & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}, {"Esporadicos", "on"}}, "BtnBuscar")
        Assert.Contains("<td>" & num & "</td>", b.Html)
    End Sub

    <Theory>
    <InlineData(34, False, "listar_vehiculos.aspx?opcion=34")>
    <InlineData(32, True, "modifica_vehiculos.aspx?opcion=32")>
    Public Sub SeleccionarEmpresaLlevaASusVehiculos(opcion As Integer, masiva As Boolean, pagina As String)
        Dim clave = S.NuevoId()
        Dim num = Empresa("SEL " & clave)
        Dim b = Empresas(opcion, clave, masiva)
        b.Publicar(Nothing, Comando(b, "DatosEmpresa", num), evento:=True)
        Assert.StartsWith("/centro/vehiculos/" & pagina & "&NumEmpresa=" & num & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarVehiculoEnTodasLasEmpresas()
        Dim clave = S.NuevoId()
        Dim num = Empresa("BUSCA " & clave)
        Dim veh = Vehiculo(num, "PIPA " & clave)
        Dim b = Sesion(91, 93)
        b.Abrir("vehiculos/listar_empresas_vehiculo.aspx?opcion=93")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", clave}}, "BtnBuscarVehiculo")
        Assert.StartsWith("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=93&idenvalidar=", b.Redireccion)
        Assert.EndsWith("&NumEmpresa=" & num & "&NumVehiculo=" & veh, b.Redireccion)
        b.Abrir("vehiculos/listar_empresas_vehiculo.aspx?opcion=93")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "NINGUNO " & clave}}, "BtnBuscarVehiculo")
        Assert.Contains("alert(""No se Encontro Ningun Vehiculo"")", b.Html)
    End Sub

    <Fact>
    Public Sub LeerBuscaElVehiculoDeLaLlaveLeida()
        Dim num = Empresa("LEER")
        Dim llave = S.NuevoId()
        Dim veh = Vehiculo(num, "LEIDO", llave)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 31), llave)
        b.Abrir("vehiculos/listar_empresas_vehiculo.aspx?opcion=31")
        b.Publicar(Nothing, "BtnLeer")
        Assert.EndsWith("&NumEmpresa=" & num & "&NumVehiculo=" & veh, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaDeVehiculosDeLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa("LISTA " & clave), otra = Empresa("OTRA " & clave)
        Dim pesos = Vehiculo(num, "A PESOS"), litros = Vehiculo(num, "B LITROS", unidad:=1), ajeno = Vehiculo(otra, "C AJENO")
        S.Valor("Update TVehiculos Set EstadoOper = 0 Where NumVehiculo = @p0", litros)
        Dim b = Vehiculos(34, num)
        Assert.Equal("Consulta de Vehiculos", b.Texto("Titulo"))
        Assert.Equal("LISTA " & clave, b.Texto("CRazonSocial"))
        Assert.Matches("<td>" & pesos & "</td><td>1</td><td>PL</td><td>A PESOS</td><td>\$250.00</td>", b.Html)
        Assert.Matches("<tr style=""[^""]*background-color:Red;[^""]*"">\s*<td>" & litros & "</td><td>0</td><td>PL</td><td>B LITROS</td><td>250.00 lt</td>", b.Html)
        Assert.DoesNotContain("<td>" & ajeno & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "LITROS"}}, "BtnBuscarVehiculo")
        Assert.DoesNotContain("<td>" & pesos & "</td>", b.Html)
        Assert.Contains("<td>" & litros & "</td>", b.Html)
    End Sub

    <Theory>
    <InlineData(34, "consulta_vehiculo")>
    <InlineData(32, "modifica_vehiculo")>
    <InlineData(93, "presupuesto_vehiculo")>
    Public Sub SeleccionarVehiculoLlevaALaPaginaDeLaOpcion(opcion As Integer, pagina As String)
        Dim num = Empresa("OPCION")
        Dim veh = Vehiculo(num, "SELECCION")
        Dim b = Vehiculos(opcion, num)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh), evento:=True)
        Assert.StartsWith("/centro/vehiculos/" & pagina & ".aspx?tipo=1&NumEmpresa=" & num & "&NumVehiculo=" & veh & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub PresupuestoNoSeOfreceConSaldoAcumulable()
        Dim num = Empresa("ACUMULABLE")
        Dim libre = Vehiculo(num, "LIBRE"), acumulable = Vehiculo(num, "ACUMULA", tipoSaldo:=2)
        Dim b = Vehiculos(93, num)
        Assert.NotEqual("", Comando(b, "DatosVehiculo", libre))
        Assert.Equal("", Comando(b, "DatosVehiculo", acumulable))
    End Sub

    <Fact>
    Public Sub BajaDeVehiculoLiberaSuLlave()
        Dim num = Empresa("BAJA")
        Dim llave = S.NuevoId()
        Dim veh = Vehiculo(num, "DE BAJA", llave)
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, 6, @p1)", llave, veh)
        Dim b = Vehiculos(31, num)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh), evento:=True)
        Assert.Contains("confirm(""La eliminación de este registro", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TVehiculos Where NumVehiculo = @p0", veh)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 0 and NumProp = 0", llave)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumVehiculo = @p0 and NumEmpresa = @p1 and Descripcion = 'Baja de Vehiculo: DE BAJA'", veh, num)))
        Assert.DoesNotContain("<td>" & veh & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub SuspenderYActivarVehiculo()
        Dim num = Empresa("SUSP")
        Dim veh = Vehiculo(num, "SUSPENDIBLE")
        Dim b = Vehiculos(33, num)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Suspender a SUSPENDIBLE"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Vehiculo Suspendido"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TVehiculos Where NumVehiculo = @p0", veh)))
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh), evento:=True)
        Assert.Contains("confirm(""Seguro que quiere Activar a SUSPENDIBLE"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Vehiculo Activado"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select EstadoOper From TVehiculos Where NumVehiculo = @p0", veh)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumVehiculo = @p0 and Descripcion in ('Susp de Vehiculo: SUSPENDIBLE', 'Activar de Vehiculo: SUSPENDIBLE')", veh)))
    End Sub

    <Fact>
    Public Sub AltaLlevaAlAltaDeVehiculoDeLaEmpresa()
        Dim num = Empresa("ALTA")
        Dim b = Vehiculos(32, num)
        b.Publicar(Nothing, "BtnAlta")
        Assert.Equal("/centro/vehiculos/alta_vehiculo.aspx?NumEmpresa=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListaDeEmpresasParaAltaDeVehiculo()
        Dim clave = S.NuevoId()
        Dim num = Empresa("NUEVO " & clave)
        Dim b = Sesion(91, 32)
        b.Abrir("vehiculos/listar_alta_vehiculo.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}}, "BtnBuscar")
        b.Publicar(Nothing, Comando(b, "DatosEmpresa", num), evento:=True)
        Assert.StartsWith("/centro/vehiculos/alta_vehiculo.aspx?NumEmpresa=" & num & "&idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = Sesion(91, 34)
        For Each pagina In {"listar_empresas_vehiculo.aspx?opcion=31", "listar_empresas_vehiculo.aspx?opcion=5", "listar_vehiculos.aspx?opcion=33&NumEmpresa=1",
                            "listar_solo_vehiculos.aspx?opcion=5", "listar_alta_vehiculo.aspx", "modifica_vehiculos.aspx?NumEmpresa=1"}
            b.Abrir("vehiculos/" & pagina)
            Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Next
    End Sub

    <Fact>
    Public Sub VehiculosDeTodasLasEmpresasConLaBusqueda()
        Dim clave = S.NuevoId()
        Dim una = Empresa("UNA"), otra = Empresa("OTRA")
        Dim v1 = Vehiculo(una, "O'HARA " & clave), v2 = Vehiculo(otra, "O'HARA II " & clave)
        Dim b = SoloVehiculos(34, "O'HARA " & clave)
        Assert.Equal("Consulta de Vehiculos", b.Texto("Titulo"))
        Assert.Matches("<td>" & v1 & "</td><td>1</td><td>SG</td><td>PL</td><td>O(&#39;|')HARA " & clave & "</td><td>\$250.00</td>", b.Html)
        Assert.DoesNotContain("<td>" & v2 & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", clave}}, "BtnBuscarVehiculo")
        Assert.Contains("<td>" & v2 & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub VehiculoDeTodasLasEmpresasLlevaALaPaginaYALaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa("SOLO")
        Dim veh = Vehiculo(num, "SOLO " & clave)
        Dim b = SoloVehiculos(32, clave)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh), evento:=True)
        Assert.StartsWith("/centro/vehiculos/modifica_vehiculo.aspx?tipo=2&NumEmpresa=" & num & "&NumVehiculo=" & veh & "&idenvalidar=", b.Redireccion)
        b = SoloVehiculos(32, clave)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", veh, "ctl01"), evento:=True)
        Assert.StartsWith("/centro/vehiculos/listar_vehiculos.aspx?opcion=32&NumEmpresa=" & num & "&NumVehiculo=" & veh & "&idenvalidar=", b.Redireccion)
        b = SoloVehiculos(32, clave)
        b.Publicar(Nothing, "BtnAlta")
        Assert.StartsWith("/centro/vehiculos/listar_alta_vehiculo.aspx?idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BajaYSuspensionDesdeTodasLasEmpresas()
        Dim clave = S.NuevoId()
        Dim num = Empresa("SOLOS")
        Dim llave = S.NuevoId()
        Dim baja = Vehiculo(num, "BAJA " & clave, llave), susp = Vehiculo(num, "SUSP " & clave)
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, 6, @p1)", llave, baja)
        Dim b = SoloVehiculos(31, "BAJA " & clave)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", baja), evento:=True)
        Assert.Contains("confirm(""La eliminación de este registro", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TVehiculos Where NumVehiculo = @p0", baja)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 0", llave)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumVehiculo = @p0 and NumEmpresa = @p1 and Descripcion = @p2", baja, num, "Baja de Vehiculo: BAJA " & clave)))
        b = SoloVehiculos(33, "SUSP " & clave)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", susp), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Vehiculo Suspendido"")", b.Html)
        b.Publicar(Nothing, Comando(b, "DatosVehiculo", susp), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Vehiculo Activado"")", b.Html)
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumVehiculo = @p0 and Descripcion in (@p1, @p2)", susp, "Susp de Vehiculo: SUSP " & clave, "Activar Vehiculo: SUSP " & clave)))
    End Sub

    <Fact>
    Public Sub ConsultaDesdeTodasLasEmpresasNoDaDeBaja()
        Dim clave = S.NuevoId()
        Dim veh = Vehiculo(Empresa("CONSULTA"), "CONSULTA " & clave)
        Dim b = SoloVehiculos(34, clave)
        b.Publicar(New Dictionary(Of String, String) From {{"hdnOperacion", "B"}, {"CNumVehiculo", CStr(veh)}, {"hid_f", "1"}})
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TVehiculos Where NumVehiculo = @p0", veh)))
    End Sub

    ' The mass change page of a company whose vehicle defaults are set, with one authorised product.
    Private Function Masiva(ByRef num As Integer, ByRef producto As Integer) As Navegador
        num = Empresa("MASIVA")
        S.Valor("Update TEmpresas Set SecDespVehi = 4, TipoPeriodo = 2, CargaMaxPeriodo = 300, TipoSaldo = 1, CargaMaxpVenta = 50, OpcionesVehi = '1010000000', DiasAut = '0000000000000000000000000000000', DiasAutSem = '1111100' Where NumEmpresa = @p0", num)
        producto = CInt(S.Valor("Insert TProductos(Descripcion, Tipo) Values('DIESEL MASIVO', 0) Select @@IDENTITY"))
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('e', @p0, @p1)", num, producto)
        Dim b = Sesion(91, 32)
        b.Abrir("vehiculos/modifica_vehiculos.aspx?opcion=32&NumEmpresa=" & num)
        Return b
    End Function

    <Fact>
    Public Sub ModificacionMasivaMuestraLosValoresDeLaEmpresa()
        Dim num, producto As Integer
        Dim b = Masiva(num, producto)
        Assert.Equal("Modificacion Masiva de Vehiculos", b.Texto("Titulo"))
        Assert.Equal("MASIVA", b.Texto("CRazonSocial"))
        Assert.Matches("<option selected=""selected"" value=""4"">VEHICULO-CONDUCTOR</option>", b.Html)
        Assert.Matches("id=""CFechaCaducidad""[^>]*value=""31/12/2027""", b.Html)
        Assert.Matches("id=""VarDiasAutorizadosSemanal""[^>]*value=""1111100""", b.Html)
        Assert.Matches("id=""RadioDiasAutorizados2""[^>]*checked", b.Html)
        Assert.Matches("id=""COpcion3Vehi""[^>]*value=""1""", b.Html)
        Assert.Matches("id=""ProductosAut""[^>]*>\s*<option value=""" & producto & """>DIESEL MASIVO</option>", b.Html)
        Dim disponibles = Regex.Match(b.Html, "id=""ProductosDisp""[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        Assert.DoesNotContain("value=""" & producto & """", disponibles)
    End Sub

    <Fact>
    Public Sub AceptarPasaALaConfirmacionDeLaEmpresa()
        Dim num, producto As Integer
        Dim b = Masiva(num, producto)
        b.Publicar(New Dictionary(Of String, String) From {{"CheckBox8", "on"}, {"ProductosAut", producto.ToString()}}, "BtnAceptar")
        Assert.Equal("/centro/vehiculos/modifica_vehiculos2.aspx?NumEmpresa=" & num, b.Redireccion)
    End Sub
End Class
