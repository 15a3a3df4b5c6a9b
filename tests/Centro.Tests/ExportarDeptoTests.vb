Imports System.IO

' 040: exportar_depto (a department's identified drivers and vehicles to a file) and exportar_depto2 (a
' whole company), behind option 95; the files are what 030's importar_depto / importar_depto2 read.
<Collection("sitio")>
Public Class ExportarDeptoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/operacion/exportardepto/"
    Private Const Ceros As String = "0000000000000000"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    Private Function NuevaEmpresa(clave As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, Ciudad, Colonia, CodigoPostal, RFC, CURP, Telefono, Fax, CodAccesoRem, " &
            "CreditoMaximo, NumeroCuenta, DiasCreditoFact, NumFactVencidas, Estado, TipoEmpresa, EstadoOper) " &
            "Values(@p0, @p1, 'AV. JUAREZ 100', 'MONTERREY', 'CENTRO', '64000', @p2, 'CURP', '8181', '8282', 'ABC', 50000, '1234', 15, 2, 19, 1, 1) Select @@IDENTITY",
            "EXPORTA " & clave, "X" & clave, "R" & clave))
    End Function

    Private Function NuevoDepto(empresa As Integer, nombre As String) As Integer
        Return CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, @p1) Select @@IDENTITY", empresa, nombre))
    End Function

    ' A driver ('c') or vehicle ('v') with its key identifier (Firma 77, in use: TLocalizacionId 5) and product 1.
    Private Function Nuevo(tipo As String, empresa As Integer, depto As Integer, nombre As String, sobreNombre As String) As String
        Dim iden = S.NuevoId()
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, Firma) Values(@p0, 5, 77)", iden)
        Dim num = If(tipo = "c",
            S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre, CargaMax, CreditoMax, CargaMaxPeriodo, TipoPeriodo, TipoSaldo, FechaCaducidad) " &
                    "Values(@p0, @p1, @p2, @p3, @p4, 500, 3000, 1000, 1, 1, '20301231') Select @@IDENTITY", empresa, depto, iden, nombre, sobreNombre),
            S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Identificador, Descripcion, Placas, CargaMax, CreditoMax, CargaMaxPeriodo, TipoPeriodo, TipoSaldo, FechaCaducidad) " &
                    "Values(@p0, @p1, @p2, @p3, @p4, 500, 3000, 1000, 1, 1, '20301231') Select @@IDENTITY", empresa, depto, iden, nombre, sobreNombre))
        S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values(@p0, @p1, 1)", tipo, num)
        Return iden
    End Function

    Private Shared Function Linea(iden As String, depto As String, nombre As String, sobreNombre As String) As String
        Return iden & ",        77," & If(depto Is Nothing, "", depto & ",") & nombre & "," & sobreNombre & ",       500,      3000,1,      1000,1,0,31-12-2030          ,0,1," &
            New String("1"c, 31) & ",1111111," & New String("1"c, 24) & ",1"
    End Function

    Private Function Cuenta(sql As String, ParamArray p() As Object) As Integer
        Return CInt(S.Valor(sql, p))
    End Function

    Private Shared Function Temporal(nombre As String) As String
        Return Path.Combine(Sitio.Raiz, "site", "temporales", nombre)
    End Function

    Private Shared Sub Elegir(b As Navegador, lista As String, valor As Integer)
        b.Publicar(New Dictionary(Of String, String) From {{lista, valor.ToString()}}, lista, evento:=True)
    End Sub

    ' ---------- exportar_depto: one department ----------

    <Fact>
    Public Sub ExportarDeptoListaSoloEmpresasYDeptosConIdentificadores()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), sinIds = NuevaEmpresa(S.NuevoId())
        Dim reparto = NuevoDepto(empresa, "REPARTO"), vacio = NuevoDepto(empresa, "VACIO"), otro = NuevoDepto(sinIds, "OTRO")
        Nuevo("c", empresa, reparto, "JUAN PEREZ", "JUANITO")
        Nuevo("v", empresa, reparto, "CAMION ROJO", "ABC123")
        S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre) Values(@p0, @p1, @p2, 'SIN ID')", sinIds, otro, Ceros)
        Dim b = Entrar(91, 95)
        b.Abrir(Carpeta & "exportar_depto.aspx")
        Dim empresas = Regex.Match(b.Html, "<select name=""EmpresaOrigen"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option value=""" & empresa & """>EXPORTA " & clave & "</option>", empresas)
        Assert.DoesNotContain("<option value=""" & sinIds & """>", empresas)
        Elegir(b, "EmpresaOrigen", empresa)
        Dim deptos = Regex.Match(b.Html, "<select name=""DeptoOrigen"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option value=""" & reparto & """>REPARTO</option>", deptos)
        Assert.DoesNotContain("<option value=""" & vacio & """>", deptos)
        Assert.DoesNotContain("id=""DatosConductores""", b.Html)
        Elegir(b, "DeptoOrigen", reparto)
        Assert.Matches("<td>JUAN PEREZ</td><td>JUANITO</td>", b.Html)
        Assert.Matches("<td>CAMION ROJO</td><td>ABC123</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ExportarDeptoPaginaLosConductores()
        Dim empresa = NuevaEmpresa(S.NuevoId()), depto = NuevoDepto(empresa, "GRANDE")
        For i = 1 To 11
            Nuevo("c", empresa, depto, "CONDUCTOR " & i.ToString("00"), "C" & i)
        Next
        Dim b = Entrar(91, 95)
        b.Abrir(Carpeta & "exportar_depto.aspx")
        Elegir(b, "EmpresaOrigen", empresa)
        Elegir(b, "DeptoOrigen", depto)
        Assert.Contains("<td>CONDUCTOR 10</td>", b.Html)
        Assert.DoesNotContain("<td>CONDUCTOR 11</td>", b.Html)
        Dim siguiente = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosConductores[^&]*)&#39;,&#39;&#39;\)"">&gt;</a>").Groups(1).Value
        b.Publicar(Nothing, siguiente, evento:=True)
        Assert.Contains("<td>CONDUCTOR 11</td>", b.Html)
        Assert.DoesNotContain("<td>CONDUCTOR 10</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ExportarDeptoEscribeElArchivoYLoDescarga()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "NORTE/SUR")
        Dim c1 = Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO"), v1 = Nuevo("v", empresa, depto, "CAMION ROJO", "ABC123")
        Dim b = Entrar(91, 95)
        b.Abrir(Carpeta & "exportar_depto.aspx")
        Elegir(b, "EmpresaOrigen", empresa)
        Elegir(b, "DeptoOrigen", depto)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkSeguirUtilizando", "on"}}, "BtnAceptar")
        Assert.Equal("SE GENERO EL ARCHIVO DEL DEPARTAMENTO SATISFACTORIAMENTE, DESCARGE EL ARCHIVO PRESIONANDO EL BOTON", b.Texto("lblMensaje"))
        ' the '/' of the department's name can't stand in a file name
        Dim esperado = {"Departamento:X" & clave & "-NORTE/SUR", "Conductores", Linea(c1, Nothing, "JUAN PEREZ", "JUANITO"), "",
                        "Vehiculos", Linea(v1, Nothing, "CAMION ROJO", "ABC123")}
        Assert.Equal(esperado, File.ReadAllLines(Temporal("X" & clave & "-NORTE_SUR.txt")))
        ' kept in use: identifiers stay
        Assert.Equal(2, Cuenta("Select count(*) From TIdentificadores Where Identificador in (@p0, @p1) and TLocalizacionId=5", c1, v1))
        Assert.Equal(c1, CStr(S.Valor("Select Identificador From TConductores Where NumDepto=@p0", depto)))
        Assert.Equal(1, Cuenta("Select count(*) From TBitacora Where NumEmpresa=@p0 and NumDepto=@p1 and Descripcion=@p2", empresa, depto, "Transf Depto: EXPORTA " & clave))
        b.Publicar(Nothing, "btnDescargarArchivo")
        Assert.Equal(String.Join(vbCrLf, esperado) & vbCrLf, b.Html)
    End Sub

    <Fact>
    Public Sub ExportarDeptoSinSeguirUtilizandoLiberaLosIdentificadoresYElArchivoSeImporta()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "PATIO"), queda = NuevoDepto(empresa, "QUEDA")
        Dim c1 = Nuevo("c", empresa, depto, "ANA RUIZ", "ANITA"), v1 = Nuevo("v", empresa, depto, "TORTON", "XYZ987")
        Dim c2 = Nuevo("c", empresa, queda, "LUIS DIAZ", "LUCHO")
        Dim b = Entrar(91, 95)
        b.Abrir(Carpeta & "exportar_depto.aspx")
        Elegir(b, "EmpresaOrigen", empresa)
        Elegir(b, "DeptoOrigen", depto)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("SATISFACTORIAMENTE", b.Texto("lblMensaje"))
        Assert.Equal(2, Cuenta("Select count(*) From TIdentificadores Where Identificador in (@p0, @p1) and TLocalizacionId=0", c1, v1))
        Assert.Equal(2, Cuenta("Select (Select count(*) From TConductores Where NumDepto=@p0 and Identificador=@p1) + (Select count(*) From TVehiculos Where NumDepto=@p0 and Identificador=@p1)", depto, Ceros))
        ' the other department keeps its driver
        Assert.Equal(c2, CStr(S.Valor("Select Identificador From TConductores Where NumDepto=@p0", queda)))
        Assert.Equal(5, Cuenta("Select TLocalizacionId From TIdentificadores Where Identificador=@p0", c2))

        ' 030 reads the file into another company
        Dim destino = NuevaEmpresa(S.NuevoId())
        b.Abrir("jalvero/operacion/importardepto/importar_depto.aspx")
        b.Subir("Archivo", "depto.txt", File.ReadAllText(Temporal("X" & clave & "-PATIO.txt")), "BtnSiguiente",
                New Dictionary(Of String, String) From {{"CNumEmpresa", destino.ToString()}})
        Assert.Equal("X" & clave & "-PATIO", b.Texto("LDescripcion"))
        b.Publicar(Nothing, "BtnFinalizar")
        Assert.Equal("Conductores Importados: 1 de 1", b.Texto("LResultadosCond"))
        Assert.Equal("Vehiculos Importados: 1 de 1", b.Texto("LResultadosVehi"))
        Assert.Equal(1, Cuenta("Select count(*) From TConductores Where NumEmpresa=@p0 and Identificador=@p1 and Nombre='ANA RUIZ' and CargaMax=500", destino, c1))
        Assert.Equal(1, Cuenta("Select count(*) From TVehiculos Where NumEmpresa=@p0 and Identificador=@p1 and Placas='XYZ987'", destino, v1))
    End Sub

    <Fact>
    Public Sub SinOpcion95NoEntra()
        Dim b = Entrar(91)
        b.Abrir(Carpeta & "exportar_depto.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "exportar_depto2.aspx")
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    ' ---------- exportar_depto2: a whole company ----------

    Private Function Empresa2(empresa As Integer) As Navegador
        Dim b = Entrar(91, 95)
        b.Abrir(Carpeta & "exportar_depto2.aspx")
        Elegir(b, "EmpresaOrigen", empresa)
        Return b
    End Function

    <Fact>
    Public Sub ExportarEmpresaMuestraSusDatos()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "REPARTO")
        Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO")
        Nuevo("v", empresa, depto, "CAMION ROJO", "ABC123")
        Dim b = Empresa2(empresa)
        Assert.Equal("EXPORTA " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("NUEVO LEON", b.Texto("LEstado"))
        Assert.Equal("CREDITO", b.Texto("LTipoEmpresa"))
        Assert.Equal("ACTIVA", b.Texto("LEstadoOper"))
        Assert.Equal("50000.00", b.Texto("LCreditoMaximo"))
        Assert.Equal("1 Conductores", b.Texto("LNumConductores"))
        Assert.Matches("JUANITO.*</td><td>JUAN PEREZ</td><td>REPARTO</td>", b.Html)
        Assert.Matches("ABC123.*</td><td>CAMION ROJO</td><td>REPARTO</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ExportarEmpresaPreguntaYTransfiere()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "REPARTO")
        Dim c1 = Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO"), v1 = Nuevo("v", empresa, depto, "CAMION ROJO", "ABC123")
        Dim b = Empresa2(empresa)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("confirm(""Estas Seguro de hacer la Transferencia?"")", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Dim ruta = Temporal("X" & clave & ".txt")
        Assert.Contains("window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & ruta & "')", b.Html)
        Assert.Equal({"RAZONSOCIAL:EXPORTA " & clave, "SIGLAS:X" & clave, "DIRECCION:AV. JUAREZ 100", "CIUDAD:MONTERREY", "COLONIA:CENTRO",
                      "CODIGOPOSTAL:64000", "RFC:R" & clave, "CURP:CURP", "TELEFONO:8181", "FAX:8282", "CODACCESOREM:ABC", "CREDITOMAXIMO:50000.00",
                      "NUMEROCUENTA:1234", "DIASCREDITOFACT:15", "NUMFACTVENCIDAS:2", "ESTADO:NUEVO LEON", "TIPOEMPRESA:CREDITO", "ESTADOOPER:ACTIVA",
                      "Conductores", Linea(c1, "REPARTO", "JUAN PEREZ", "JUANITO"), "", "Vehiculos", Linea(v1, "REPARTO", "CAMION ROJO", "ABC123")},
                     File.ReadAllLines(ruta))
        Assert.Equal(2, Cuenta("Select count(*) From TIdentificadores Where Identificador in (@p0, @p1) and TLocalizacionId=5", c1, v1))
        Assert.Equal(1, Cuenta("Select count(*) From TBitacora Where NumEmpresa=@p0 and NumDepto is null and Descripcion=@p1", empresa, "Transf Emp: EXPORTA " & clave))
    End Sub

    <Fact>
    Public Sub ExportarEmpresaSinSeguirUtilizandoLiberaTodosSusIdentificadores()
        Dim empresa = NuevaEmpresa(S.NuevoId()), d1 = NuevoDepto(empresa, "UNO"), d2 = NuevoDepto(empresa, "DOS")
        Dim c1 = Nuevo("c", empresa, d1, "JUAN PEREZ", "JUANITO"), c2 = Nuevo("c", empresa, d2, "ANA RUIZ", "ANITA"), v1 = Nuevo("v", empresa, d2, "TORTON", "XYZ987")
        Dim b = Empresa2(empresa)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkSeguirUtilizando", Nothing}}, "ChkSeguirUtilizando", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("No esta Seleccionada la Opcion Seguir Utilizando esta Empresa", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(3, Cuenta("Select count(*) From TIdentificadores Where Identificador in (@p0, @p1, @p2) and TLocalizacionId=0", c1, c2, v1))
        Assert.Equal(0, Cuenta("Select (Select count(*) From TConductores Where NumEmpresa=@p0 and Identificador<>@p1) + (Select count(*) From TVehiculos Where NumEmpresa=@p0 and Identificador<>@p1)", empresa, Ceros))
    End Sub

    <Fact>
    Public Sub ExportarEmpresaNoTransfiereSiNoSeConfirma()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "REPARTO")
        Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO")
        Dim b = Empresa2(empresa)
        b.Publicar(Nothing, "BtnAceptar")
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "0"}})
        Assert.False(File.Exists(Temporal("X" & clave & ".txt")))
        Assert.Equal(0, Cuenta("Select count(*) From TBitacora Where NumEmpresa=@p0", empresa))
    End Sub

    <Fact>
    Public Sub ExportarEmpresaConSiglasFueraDeTemporalesNoEscribeNiLibera()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "REPARTO")
        S.Valor("Update TEmpresas Set Siglas=@p0 Where NumEmpresa=@p1", "../" & clave, empresa)
        Dim c1 = Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO")
        Dim b = Empresa2(empresa)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkSeguirUtilizando", Nothing}}, "ChkSeguirUtilizando", evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=1103&error=Siglas invalidas para el nombre del archivo", b.Redireccion)
        Assert.False(File.Exists(Path.Combine(Sitio.Raiz, "site", clave & ".txt")))
        Assert.Equal(c1, CStr(S.Valor("Select Identificador From TConductores Where NumDepto=@p0", depto)))
        Assert.Equal(0, Cuenta("Select count(*) From TBitacora Where NumEmpresa=@p0", empresa))
    End Sub

    <Fact>
    Public Sub ExportarEmpresaVolverALaOpcionEnBlancoNoEsError()
        Dim clave = S.NuevoId()
        Dim empresa = NuevaEmpresa(clave), depto = NuevoDepto(empresa, "REPARTO")
        Nuevo("c", empresa, depto, "JUAN PEREZ", "JUANITO")
        Dim b = Empresa2(empresa)
        b.Publicar(New Dictionary(Of String, String) From {{"EmpresaOrigen", ""}}, "EmpresaOrigen", evento:=True)
        Assert.Null(b.Redireccion)
        Assert.Matches("<option selected=""selected"" value=""""></option>", b.Html)
    End Sub
End Class
