Imports System.IO

' 030: importar_depto (a department with its drivers and vehicles) and importar_depto2 (a company with
' all of them) from the files that exportar_depto / exportar_depto2 write, behind option 95.
<Collection("sitio")>
Public Class ImportarDeptoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/operacion/importardepto/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    ' A line as the exporter writes it: Str() pads numbers, style 105 dates padded to 20.
    Private Shared Function Linea(iden As String, depto As String, nombre As String, sobreNombre As String, productos As String) As String
        Dim campos As New List(Of String) From {iden, "         0"}
        If depto IsNot Nothing Then campos.Add(depto)
        campos.AddRange({nombre, sobreNombre, "       500", "      3000", "1", "      1000", "1", "0", "31-12-2030          ", "0", "1",
                         New String("1"c, 31), "1111111", New String("1"c, 24), productos})
        Return String.Join(",", campos)
    End Function

    Private Shared Function Archivo(cabecera As String, conductores As String(), vehiculos As String()) As String
        Return cabecera & vbCrLf & "Conductores" & vbCrLf & String.Join("", conductores.Select(Function(l) l & vbCrLf)) &
            vbCrLf & "Vehiculos" & vbCrLf & String.Join("", vehiculos.Select(Function(l) l & vbCrLf))
    End Function

    Private Function NuevaEmpresa(nombre As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial) Values(@p0) Select @@IDENTITY", nombre))
    End Function

    Private Function Cuenta(sql As String, ParamArray p() As Object) As Integer
        Return CInt(S.Valor(sql, p))
    End Function

    ' importar_depto: upload the department file for a company (Siguiente).
    Private Function Subir(b As Navegador, empresa As Integer, contenido As String) As Navegador
        b.Abrir(Carpeta & "importar_depto.aspx")
        b.Subir("Archivo", "depto.txt", contenido, "BtnSiguiente", New Dictionary(Of String, String) From {{"CNumEmpresa", empresa.ToString()}})
        Return b
    End Function

    Private Function Depto(nombre As String, c1 As String, c2 As String, v1 As String) As String
        Return Archivo("Departamento:" & nombre, {Linea(c1, Nothing, "JUAN PEREZ", "JUANITO", "1#3"), Linea(c2, Nothing, "ANA RUIZ", "ANITA", "")},
                       {Linea(v1, Nothing, "CAMION ROJO", "ABC123", "2")})
    End Function

    Private Sub Accion(b As Navegador, valor As Integer)
        b.Publicar(New Dictionary(Of String, String) From {{"RadioAccionRealizar", valor.ToString()}}, "RadioAccionRealizar_" & (valor - 1), evento:=True)
    End Sub

    <Fact>
    Public Sub ImportarDeptoCreaDeptoConductoresVehiculosEIdentificadores()
        Dim empresa = NuevaEmpresa("IMPORTA " & S.NuevoId())
        Dim c1 = S.NuevoId(), c2 = S.NuevoId(), v1 = S.NuevoId()
        Dim b = Subir(Entrar(91, 95), empresa, Depto("REPARTO", c1, c2, v1))
        Assert.Equal("REPARTO", b.Texto("LDescripcion"))
        Assert.Equal("2", b.Texto("LConductores"))
        Assert.Equal("1", b.Texto("LVehiculos"))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Identificadores Importados: 3 de 3 totales", b.Texto("LResultadosIden"))
        Assert.Equal("Conductores Importados: 2 de 2", b.Texto("LResultadosCond"))
        Assert.Equal("Vehiculos Importados: 1 de 1", b.Texto("LResultadosVehi"))
        Dim num = CInt(S.Valor("Select NumDepto From TDeptos Where NumEmpresa=@p0 and Descripcion='REPARTO'", empresa))
        Dim cond = CInt(S.Valor("Select NumConductor From TConductores Where Identificador=@p0 and NumEmpresa=@p1 and NumDepto=@p2 and Nombre='JUAN PEREZ' and SobreNombre='JUANITO' and CargaMax=500 and CreditoMax=3000 and FechaCaducidad='20301231'", c1, empresa, num))
        Dim vehi = CInt(S.Valor("Select NumVehiculo From TVehiculos Where Identificador=@p0 and NumDepto=@p1 and Descripcion='CAMION ROJO' and Placas='ABC123'", v1, num))
        Assert.Equal(cond, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador=@p0 and TLocalizacionId=5", c1)))
        Assert.Equal(vehi, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador=@p0 and TLocalizacionId=6", v1)))
        Assert.Equal("1#3", CStr(S.Valor("Select dbo.ProductosAutorizados(@p0, 'c')", cond)))
        Assert.Equal("2", CStr(S.Valor("Select dbo.ProductosAutorizados(@p0, 'v')", vehi)))
        ' the second driver has no products: its empty field adds none
        Assert.Equal(0, Cuenta("Select count(*) From TProductosAut a, TConductores c Where a.TipoRegistro='c' and a.NumRegistro=c.NumConductor and c.Identificador=@p0", c2))
    End Sub

    <Fact>
    Public Sub DeptoExistenteSeImportaConSufijo()
        Dim empresa = NuevaEmpresa("DUPLICA " & S.NuevoId())
        Dim b = Entrar(91, 95)
        Subir(b, empresa, Depto("BODEGA", S.NuevoId(), S.NuevoId(), S.NuevoId()))
        b.Publicar(Nothing, "BtnFinalizar")
        Dim c1 = S.NuevoId(), c2 = S.NuevoId(), v1 = S.NuevoId()
        Subir(b, empresa, Depto("BODEGA", c1, c2, v1))
        Assert.Contains("Departamento ya Existe", b.Texto("LDuplicado"))
        Assert.Matches("name=""BtnFinalizar""[^>]*disabled", b.Html)
        Accion(b, 1)
        Dim nombre = b.Texto("LDescripcion")
        Assert.Matches("^BODEGA\d{3}$", nombre)
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Conductores Importados: 2 de 2", b.Texto("LResultadosCond"))
        Dim num = CInt(S.Valor("Select NumDepto From TDeptos Where NumEmpresa=@p0 and Descripcion=@p1", empresa, nombre))
        Assert.Equal(3, Cuenta("Select (Select count(*) From TConductores Where NumDepto=@p0) + (Select count(*) From TVehiculos Where NumDepto=@p0)", num))
    End Sub

    <Fact>
    Public Sub DeptoExistenteActualizaConductoresYVehiculosSiSeHabilita()
        Dim empresa = NuevaEmpresa("ACTUALIZA " & S.NuevoId())
        Dim c1 = S.NuevoId(), c2 = S.NuevoId(), v1 = S.NuevoId()
        Dim b = Entrar(91, 95)
        Subir(b, empresa, Depto("TALLER", c1, c2, v1))
        b.Publicar(Nothing, "BtnFinalizar")
        Dim cambiado = Depto("TALLER", c1, c2, v1).Replace("JUANITO", "JUANCHO").Replace("CAMION ROJO", "CAMION AZUL")

        ' without the option the existing ones stay as they are
        Subir(b, empresa, cambiado)
        Accion(b, 2)
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Contains("No se HABILITO LA OPCION DE ACTUALIZAR EL Conductor", b.Html)
        Assert.Contains("Identificador ya Existe: " & c1, b.Html)
        Assert.Equal("JUANITO", CStr(S.Valor("Select SobreNombre From TConductores Where Identificador=@p0", c1)))

        Subir(b, empresa, cambiado)
        Accion(b, 2)
        b.Publicar(New Dictionary(Of String, String) From {{"chkActualizarCondVehi", "on"}}, "BtnFinalizar")
        Assert.Equal("Conductores Importados: 2 de 2", b.Texto("LResultadosCond"))
        Assert.Equal(1, Cuenta("Select count(*) From TDeptos Where NumEmpresa=@p0", empresa))
        Assert.Equal("JUANCHO", CStr(S.Valor("Select SobreNombre From TConductores Where Identificador=@p0", c1)))
        Assert.Equal("CAMION AZUL", CStr(S.Valor("Select Descripcion From TVehiculos Where Identificador=@p0", v1)))
    End Sub

    <Fact>
    Public Sub BitacoraEscribeLosResultados()
        Dim empresa = NuevaEmpresa("BITACORA " & S.NuevoId())
        Dim c1 = S.NuevoId(), c2 = S.NuevoId(), v1 = S.NuevoId()
        Dim b = Entrar(91, 95)
        Subir(b, empresa, Depto("CAJA", c1, c2, v1))
        b.Publicar(Nothing, "BtnFinalizar")
        Subir(b, empresa, Depto("CAJA", c1, c2, v1))
        Accion(b, 2)
        b.Publicar(Nothing, "BtnFinalizar")
        b.Publicar(Nothing, "BtnBitacora")
        Dim ruta = Path.Combine(Sitio.Raiz, "site", "temporales", "bitacora_transfiere_depto.txt")
        Assert.Contains("window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & ruta & "')", b.Html)
        Assert.Equal({"Conductores", "No se HABILITO LA OPCION DE ACTUALIZAR EL Conductor", "No se HABILITO LA OPCION DE ACTUALIZAR EL Conductor", "",
                      "Vehiculos", "No se HABILITO LA OPCION DE ACTUALIZAR EL Vehiculo"}, File.ReadAllLines(ruta))
    End Sub

    <Fact>
    Public Sub AtrasVuelveAlArchivoYCancelarONoImportarSalen()
        Dim empresa = NuevaEmpresa("SALIR " & S.NuevoId())
        Dim b = Entrar(91, 95)
        Subir(b, empresa, Depto("PATIO", S.NuevoId(), S.NuevoId(), S.NuevoId()))
        b.Publicar(Nothing, "BtnFinalizar")
        Subir(b, empresa, Depto("PATIO", S.NuevoId(), S.NuevoId(), S.NuevoId()))
        Accion(b, 3)
        Assert.Equal("/centro/selvoto.aspx", b.Redireccion)
        Subir(b, empresa, Depto("OTRO", S.NuevoId(), S.NuevoId(), S.NuevoId()))
        b.Publicar(Nothing, "BtnAtras")
        Assert.Contains("name=""Archivo""", b.Html)
        Assert.DoesNotContain("id=""DatosConductor""", b.Html)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
        Assert.Equal(0, Cuenta("Select count(*) From TDeptos Where NumEmpresa=@p0 and Descripcion<>'PATIO'", empresa))
    End Sub

    <Fact>
    Public Sub ArchivoSinDescripcionVaALaPaginaDeError()
        Dim empresa = NuevaEmpresa("MAL " & S.NuevoId())
        Dim b = Subir(Entrar(91, 95), empresa, "Departamento" & vbCrLf & "Conductores" & vbCrLf)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=1302", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinOpcion95NoEntra()
        Dim b = Entrar(91)
        b.Abrir(Carpeta & "importar_depto.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "importar_depto2.aspx")
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    ' ---------- importar_depto2: a whole company ----------

    Private Function Empresa(clave As String, estado As String, tipo As String, conductores As String(), vehiculos As String()) As String
        Return Archivo("RAZONSOCIAL:TRANSPORTES " & clave & " & CIA" & vbCrLf & "SIGLAS:S" & clave & vbCrLf & "DIRECCION:AV. JUAREZ 100" & vbCrLf &
                       "CIUDAD:MONTERREY" & vbCrLf & "COLONIA:CENTRO" & vbCrLf & "CODIGOPOSTAL:64000" & vbCrLf & "RFC:R" & clave & vbCrLf &
                       "CURP:" & vbCrLf & "TELEFONO:8181818181" & vbCrLf & "FAX:" & vbCrLf & "CODACCESOREM:ABC" & vbCrLf & "CREDITOMAXIMO:50000" & vbCrLf &
                       "NUMEROCUENTA:1234" & vbCrLf & "DIASCREDITOFACT:15" & vbCrLf & "NUMFACTVENCIDAS:2" & vbCrLf & "ESTADO:" & estado & vbCrLf &
                       "TIPOEMPRESA:" & tipo & vbCrLf & "ESTADOOPER:ACTIVA", conductores, vehiculos)
    End Function

    Private Function Subir2(b As Navegador, contenido As String) As Navegador
        b.Abrir(Carpeta & "importar_depto2.aspx")
        b.Subir("Archivo", "empresa.txt", contenido, "BtnSiguiente")
        Return b
    End Function

    <Fact>
    Public Sub ImportarEmpresaCreaEmpresaDeptosConductoresYVehiculos()
        Dim clave = S.NuevoId(), c1 = S.NuevoId(), c2 = S.NuevoId(), v1 = S.NuevoId()
        Dim b = Subir2(Entrar(91, 95), Empresa(clave, "NUEVO LEON", "NO EXISTE",
            {Linea(c1, "OPERACION", "PEDRO GOMEZ", "PEDRITO", "1#2"), Linea(c2, "VENTAS", "LUIS DIAZ", "LUCHO", "3")},
            {Linea(v1, "OPERACION", "TORTON", "XYZ987", "1")}))
        Assert.Equal("TRANSPORTES " & clave & " & CIA", b.Texto("LRazonSocial"))
        Assert.Null(b.Texto("LDuplicado"))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Identificadores Importados: 3 de 3 totales", b.Texto("LResultadosIden"))
        Assert.Equal("Vehiculos Importados: 1 de 1", b.Texto("LResultadosVehi"))
        Dim num = CInt(S.Valor("Select NumEmpresa From TEmpresas Where RazonSocial=@p0 and Siglas=@p1 and RFC=@p2 and Ciudad='MONTERREY' and CreditoMaximo=50000 " &
            "and DiasCreditoFact=15 and NumFactVencidas=2 and CodAccesoRem='ABC' and DiasDeCorteSem='0000100' and Saldo=0 and EstadoOper=1 " &
            "and Estado=(Select Estado From TEstados Where Descripcion='NUEVO LEON') and TipoEmpresa=1", "TRANSPORTES " & clave & " & CIA", "S" & clave, "R" & clave))
        Dim operacion = CInt(S.Valor("Select NumDepto From TDeptos Where NumEmpresa=@p0 and Descripcion='OPERACION'", num))
        Dim ventas = CInt(S.Valor("Select NumDepto From TDeptos Where NumEmpresa=@p0 and Descripcion='VENTAS'", num))
        Dim cond = CInt(S.Valor("Select NumConductor From TConductores Where Identificador=@p0 and NumEmpresa=@p1 and NumDepto=@p2 and Nombre='PEDRO GOMEZ' and SobreNombre='PEDRITO'", c1, num, operacion))
        Assert.Equal(ventas, CInt(S.Valor("Select NumDepto From TConductores Where Identificador=@p0", c2)))
        Dim vehi = CInt(S.Valor("Select NumVehiculo From TVehiculos Where Identificador=@p0 and NumDepto=@p1 and Descripcion='TORTON' and Placas='XYZ987'", v1, operacion))
        Assert.Equal(cond, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador=@p0 and TLocalizacionId=5", c1)))
        Assert.Equal(vehi, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador=@p0 and TLocalizacionId=6", v1)))
        Assert.Equal("1#2", CStr(S.Valor("Select dbo.ProductosAutorizados(@p0, 'c')", cond)))
    End Sub

    <Fact>
    Public Sub EmpresaExistenteSeImportaComoNuevaConSufijoOEnLaExistente()
        Dim clave = S.NuevoId()
        Dim b = Entrar(91, 95)
        Subir2(b, Empresa(clave, "JALISCO", "CREDITO", {Linea(S.NuevoId(), "OPERACION", "PEDRO", "PEDRITO", "1")}, {}))
        b.Publicar(Nothing, "BtnFinalizar")
        Dim num = CInt(S.Valor("Select NumEmpresa From TEmpresas Where RFC=@p0", "R" & clave))

        ' again: the first action (a new company) is chosen and the clashing fields get the same suffix
        Subir2(b, Empresa(clave, "JALISCO", "CREDITO", {Linea(S.NuevoId(), "OPERACION", "PEDRO", "PEDRITO", "1")}, {}))
        Assert.Equal("Razon Social ya ExisteSiglas ya ExisteRFC ya Existe", b.Texto("LDuplicado").Replace("<br>", ""))
        Dim sufijo = Regex.Match(b.Texto("LRFC"), "^R" & clave & "(\d{3})$").Groups(1).Value
        Assert.NotEqual("", sufijo)
        Assert.Equal("S" & clave & sufijo, b.Texto("LSiglas"))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal(1, Cuenta("Select count(*) From TEmpresas Where RazonSocial=@p0 and NumEmpresa<>@p1", "TRANSPORTES " & clave & " & CIA" & sufijo, num))

        ' and into the existing company: its department is found, a new one is made
        Dim c1 = S.NuevoId(), c2 = S.NuevoId()
        Subir2(b, Empresa(clave, "JALISCO", "CREDITO", {Linea(c1, "OPERACION", "RAUL", "RAULITO", ""), Linea(c2, "NUEVO", "EVA", "EVITA", "")}, {}))
        Accion(b, 2)
        Assert.Equal("R" & clave, b.Texto("LRFC"))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Conductores Importados: 2 de 2", b.Texto("LResultadosCond"))
        Assert.Equal(num, CInt(S.Valor("Select c.NumEmpresa From TConductores c, TDeptos d Where c.Identificador=@p0 and d.NumDepto=c.NumDepto and d.Descripcion='OPERACION' and d.NumEmpresa=@p1", c1, num)))
        Assert.Equal(2, Cuenta("Select count(*) From TDeptos Where NumEmpresa=@p0", num))
    End Sub

    <Fact>
    Public Sub IdentificadorAsignadoNoImportaElConductor()
        Dim ocupado = S.NuevoId()
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, 6, 1)", ocupado)
        Dim b = Subir2(Entrar(91, 95), Empresa(S.NuevoId(), "JALISCO", "CREDITO", {Linea(ocupado, "OPERACION", "PEDRO", "PEDRITO", "1")}, {}))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Identificadores Importados: 0 de 1 totales", b.Texto("LResultadosIden"))
        Assert.Contains("No se pudo Importar el Conductor: PEDRO, porque el Identificador ya esta asignado", b.Html)
        Assert.Equal(0, Cuenta("Select count(*) From TConductores Where Identificador=@p0", ocupado))
    End Sub

    <Fact>
    Public Sub BitacoraDeEmpresaSeAgregaAlArchivo()
        Dim clave = S.NuevoId()
        Dim b = Subir2(Entrar(91, 95), Empresa(clave, "JALISCO", "CREDITO", {Linea(S.NuevoId(), "OPERACION", "PEDRO", "PEDRITO", "1")}, {}))
        b.Publicar(Nothing, "BtnFinalizar")
        Dim ruta = Path.Combine(Sitio.Raiz, "site", "temporales", "bitacora_transfiere_depto.txt")
        File.WriteAllText(ruta, "ANTES" & vbCrLf)
        b.Publicar(Nothing, "BtnBitacora")
        Assert.Contains("window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & ruta & "')", b.Html)
        Dim lineas = File.ReadAllLines(ruta)
        Assert.Equal("ANTES", lineas(0))
        Assert.Equal("Empresa: TRANSPORTES " & clave & " & CIA", lineas(2))
        Assert.Equal({"Conductores", "", "Vehiculos"}, lineas.Skip(3).ToArray())
    End Sub
End Class
