Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Text

' 001's web services through SOAP, and 035's sales import page.
<Collection("sitio")>
Public Class ServiciosWebTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Soap(servicio As String, metodo As String, cuerpo As String) As String
        Dim sobre = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" " &
            "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" &
            "<" & metodo & " xmlns=""http://tempuri.org/"">" & cuerpo & "</" & metodo & "></soap:Body></soap:Envelope>"
        Using c As New HttpClient() With {.Timeout = TimeSpan.FromMinutes(5)}
            Dim req As New HttpRequestMessage(HttpMethod.Post, S.Url & servicio & ".asmx") With {.Content = New StringContent(sobre, Encoding.UTF8, "text/xml")}
            req.Headers.Add("SOAPAction", """http://tempuri.org/" & metodo & """")
            Return c.SendAsync(req).Result.Content.ReadAsStringAsync().Result
        End Using
    End Function

    ' A company with its own Siglas, RFC and remote password; gives back its number.
    Private Function Empresa(siglas As String, Optional saldo As Decimal = 0) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, CodAccesoRem, Saldo) Values(@p1, @p0, @p0, 'clave1', @p2) Select @@IDENTITY", siglas, "Transportes " & siglas, saldo))
    End Function

    <Fact>
    Public Sub BuscarEmpresaDaNumeroYRazonSocial()
        Dim num = Empresa("BUSCA1")
        Assert.Contains("<string>" & num & ",Transportes BUSCA1</string>", Soap("WSBusquedas", "BuscarEmpresa", "<prefixText>sportes BUSCA</prefixText><count>5</count>"))
    End Sub

    <Fact>
    Public Sub InfoEmpresaLeeLaEmpresaYRechazaProductos()
        Empresa("INFO1")
        Dim r = Soap("WS_Lectura", "InfoEmpresa", "<Siglas>INFO1</Siglas><Busqueda>Empresas</Busqueda>")
        Assert.Contains("<RazonSocial>Transportes INFO1</RazonSocial>", r)
        Assert.Contains("<NumError>0</NumError>", r)
        r = Soap("WS_Lectura", "InfoEmpresa", "<Siglas>INFO1</Siglas><Busqueda>Productos</Busqueda>")
        Assert.Contains("<NumError>1</NumError>", r)
        Assert.Contains("Esta Funcion no regresa informacion del tipo que esta buscando", r)
    End Sub

    <Fact>
    Public Sub SilaAutorizaUnValeUnaVezYLoDevuelve()
        Dim num = Empresa("SILA1")
        S.Valor("Insert TVehiculos(NumEmpresa, NumDepto, Descripcion, EstadoOper) Values(@p0, 0, 'ECO-SILA1', 1)", num)
        Dim vale = "<IdVale>" & num + 5000 & "</IdVale>"
        Dim r = Soap("WS_Sila", "AutorizacionSilaSelvoto", vale & "<Volumen>40</Volumen><NumEcoVehiculo>ECO-SILA1</NumEcoVehiculo><NumEstacion>3</NumEstacion>")
        Assert.Contains("<Mensaje>AUTORIZADO</Mensaje>", r)
        Assert.Contains("<Respuesta>OK</Respuesta>", r)
        r = Soap("WS_Sila", "AutorizacionSilaSelvoto", vale & "<Volumen>40</Volumen><NumEcoVehiculo>ECO-SILA1</NumEcoVehiculo><NumEstacion>3</NumEstacion>")
        Assert.Contains("EL VALE YA FUE AUTORIZADO", r)
        Assert.Contains("<IdVale>" & num + 5000 & "</IdVale>", Soap("WS_Sila", "VentaSelvotoSila", vale))
    End Sub

    Private Shared Function Parametro(nombre As String, valor As String) As String
        Return "<Parametros><Nombre>" & nombre & "</Nombre><Valor xsi:type=""xsd:string"">" & valor & "</Valor><Tipo>VarChar</Tipo></Parametros>"
    End Function

    <Fact>
    Public Sub ReportesWSPideLaContrasenaDeLaEmpresa()
        Empresa("REP1")
        Dim cuerpo = "<Procedimiento>INFO_Empresa</Procedimiento><Parametros>" & Parametro("Siglas", "REP1") & "</Parametros><RFC>REP1</RFC>"
        Dim r = Soap("ReportesWS", "ReportePersonalizado", cuerpo & "<Contra>clave1</Contra>")
        Assert.Contains("<Siglas>REP1</Siglas>", r)
        Assert.Contains("<Respuesta>OK</Respuesta>", r)
        Assert.Contains("CONTRASEÑA INCORRECTA", Soap("ReportesWS", "ReportePersonalizado", cuerpo & "<Contra>otra</Contra>"))
    End Sub

    <Fact>
    Public Sub ReportesPersonalizadosDejaAlExternoSoloLeer()
        Empresa("EXT1")
        Dim r = Soap("WS_ReportesPersonalizados", "ReportePersonalizado", "<Procedimiento>INFO_Empresa</Procedimiento><Parametros>" & Parametro("Siglas", "EXT1") & "</Parametros><Clave>Externo</Clave>")
        Assert.Contains("<TMovsReportesWS", r)
        Assert.Contains("<Siglas>EXT1</Siglas>", r)
        r = Soap("WS_ReportesPersonalizados", "ReportePersonalizado", "<Procedimiento>IMP_ImportarVenta</Procedimiento><Parametros /><Clave>Externo</Clave>")
        Assert.Contains("ES USUARIO EXTERNO A VELLARO Y ESTA TRATANDO DE MODIFICAR LA BASE DE DATOS", r)
        r = Soap("WS_ReportesPersonalizados", "ReportePersonalizado", "<Procedimiento>INFO_Empresa</Procedimiento><Parametros /><Clave>otra</Clave>")
        Assert.Contains("PROPORCIONE UNA CONTRASEÑA CORRECTA PARA PODER CONSUMIR ESTE WEB SERVICE", r)
    End Sub

    <Fact>
    Public Sub DatosBasicosLeeLaTablaConSuFiltro()
        Empresa("DATOS1", 250)
        Dim r = Soap("WS_DatosBasicos", "DatosBasicos", "<Tabla>TEmpresas</Tabla><CamposExtra><string>Saldo*2 as Doble</string></CamposExtra>" &
                     "<Filtro>Siglas = 'DATOS1'</Filtro><Orden>RazonSocial</Orden><NumRegistros>5</NumRegistros>")
        Assert.Contains("<Siglas>DATOS1</Siglas>", r)
        Assert.Matches("<Doble>500(\.0+)?</Doble>", r)
    End Sub

    <Fact>
    Public Sub ImportarVentaExigeLaVerificacionYRegistraElMovimiento()
        Empresa("IMP1", 1000)
        Dim fechaS = Now.ToString("yyyyMMddHHmmss")
        Dim verificacion = Convert.ToBase64String(SHA1.HashData(Encoding.UTF8.GetBytes("IMP" & fechaS)))
        Dim venta = "<NumEs>3</NumEs><NumMov>77</NumMov><Siglas>IMP1</Siglas><NumDepto>0</NumDepto><NumConductor>0</NumConductor><NumVehiculo>0</NumVehiculo>" &
            "<Identificador>X</Identificador><Fecha>" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & "</Fecha><Descripcion>MAGNA</Descripcion><Producto>1</Producto>" &
            "<Volumen>40</Volumen><Precio>22.5</Precio><Monto>900</Monto><FechaS>" & fechaS & "</FechaS>"
        Dim r = Soap("WS_ImportacionMovimientos", "ImportarVenta", venta & "<Verificacion>mala</Verificacion>")
        Assert.Contains("No coincide Verificacion", r)
        r = Soap("WS_ImportacionMovimientos", "ImportarVenta", venta & "<Verificacion>" & verificacion & "</Verificacion>")
        Dim numMov = Regex.Match(r, "<Int>(\d+)</Int>").Groups(1).Value
        Assert.Equal(100D, CDec(S.Valor("Select Saldo From TEmpresas Where Siglas = 'IMP1'")))
        Assert.Equal(900D, CDec(S.Valor("Select Monto From TMovs Where NumMov = @p0", CInt(numMov))))
        Assert.Contains("<Int>0</Int>", Soap("WS_ImportacionMovimientos", "EstadoVenta", "<NumMov>" & numMov & "</NumMov>"))
    End Sub

    <Fact>
    Public Sub ImportarVentasSelvotoBuscaEnLaEstacion()
        S.Valor("Insert TEstaciones(NumEs, RazonSocial, Siglas) Values(931, 'ESTACION 931', 'E931')")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 13))
        b.Abrir("jalvero/operacion/importarmovimientos/importar_ventas_selvoto.aspx")
        Assert.Contains(">E931<", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"ddEstacion", "931"}, {"CFechaInicial", Now.ToString("dd/MM/yyyy")}, {"CHoraInicial", "0800"}}, "btnBuscar")
        Assert.Null(b.Redireccion)
        Assert.Matches("<option selected=""selected"" value=""931""", b.Html)
    End Sub
End Class
