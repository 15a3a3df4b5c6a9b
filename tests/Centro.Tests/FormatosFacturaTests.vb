' 004: conventional invoice print layouts: formatos (list), alta_formato (new), formato_factura (edit and
' preview), behind options 73, 75, 77 or 79.
<Collection("sitio")>
Public Class FormatosFacturaTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "facturacion/formatos/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    Private Function NuevoFormato(descripcion As String) As Object
        Return S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, @p0, 2, 3, 27, 0) Select @@IDENTITY", descripcion)
    End Function

    ' The grid row of an element: the name prefix of its controls (DatosElementosFact$ctlNN$).
    Private Shared Function Fila(html As String, elemento As Integer) As String
        Return Regex.Match(html, "<td>" & elemento & "</td><td>[^<]*</td><td><input[^>]*name=""(DatosElementosFact\$ctl\d+\$)ChkAgregarElemento""").Groups(1).Value
    End Function

    <Fact>
    Public Sub LaListaMuestraLosFormatosDelCentroYSusBotones()
        Dim nombre = "0LISTA" & S.NuevoId() ' sorts first in the paged list
        Dim num = NuevoFormato(nombre)
        S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion) Values(2, @p0)", "OTRO" & nombre)
        Dim b = Entrar(91, 79)
        b.Abrir(Carpeta & "formatos.aspx")
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Contains("<td>" & num & "</td><td>" & nombre & "</td>", b.Html)
        Assert.DoesNotContain("OTRO" & nombre, b.Html)
        Dim pagina = b.Html
        Dim editar = Regex.Match(pagina, "<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, editar, evento:=True)
        Assert.Contains("/centro/facturacion/formatos/formato_factura.aspx?NumFormatoFactura=" & num & "&adaptador=", b.Redireccion)
        b.Html = pagina
        b.Publicar(Nothing, "BtnAlta")
        Assert.Contains("/centro/facturacion/formatos/alta_formato.aspx?adaptador=", b.Redireccion)
        b.Html = pagina
        b.Publicar(Nothing, "BtnCerrar")
        Assert.EndsWith("/centro/selvoto.asp", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinNingunaDeLasCuatroOpcionesNoEntra()
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "formatos.aspx")
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "formato_factura.aspx?NumFormatoFactura=1")
        Assert.EndsWith("/radecred/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub AltaGuardaElFormatoSusPosicionesYLaBitacora()
        Dim b = Entrar(91, 73)
        b.Abrir(Carpeta & "alta_formato.aspx")
        Dim nombre = "ALTA" & S.NuevoId()
        Dim f1 = Fila(b.Html, 1), f2 = Fila(b.Html, 2)
        Dim campos As New Dictionary(Of String, String) From {
            {"CFormatoFactura", nombre}, {"CTamanoFact", "10"}, {"CNumArtFact", "3"}, {"CInicio", ""}, {"CRenglonesTickets", "0"},
            {f1 & "ChkAgregarElemento", "on"}, {f1 & "CRenglon", ""}, {f1 & "CColumna", "0"}, {f1 & "CTamano", "20"}, {f1 & "CAlineacion", "2"},
            {f2 & "CRenglon", "2"}, {f2 & "CColumna", "0"}, {f2 & "CTamano", "13"}}
        ' A ticked element with no row goes to the error page and rolls the header back, holding nothing for the next save.
        b.Publicar(campos, "BtnAceptar")
        Assert.Contains("/centro/comunes/error.aspx?back=-1&err=-1&", b.Redireccion)
        b.Abrir(Carpeta & "alta_formato.aspx")
        campos(f1 & "CRenglon") = "1"
        b.Publicar(campos, "BtnAceptar")
        Assert.Contains("/centro/facturacion/formatos/formatos.aspx?idenvalidar=", b.Redireccion)
        Dim num = S.Valor("Select NumFormatoFactura From TTFormatoFactura Where Descripcion = @p0 and NumCentro = 1 and NumArtFact = 3 and TamañoFact = 10", nombre)
        Assert.Equal(27, CInt(S.Valor("Select Inicio From TTFormatoFactura Where NumFormatoFactura = @p0", num)))
        ' Only the ticked element gets its position.
        Assert.Equal("1,0,20,2", CStr(S.Valor("Select Count(*) From TPosFactura Where NumFormatoFactura = @p0", num)) & "," &
                     CStr(S.Valor("Select Str(Columna,1) + ',' + Ltrim(Str(Tamaño)) + ',' + Str(Alineacion,1) From TPosFactura Where NumFormatoFactura = @p0 and NumElementoFact = 1 and Renglon = 1", num)).Replace(" ", ""))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFormatoFactura = @p0 and Descripcion = @p1", num, "Alta Formato Factura: " & Left(nombre, 31))))
    End Sub

    <Fact>
    Public Sub ModificarGuardaEncabezadoPosicionesYBitacora()
        Dim num = NuevoFormato("MODIF")
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 20, 2)", num)
        ' A position on row 0 is an element not placed: it opens unticked and is deleted on saving.
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 2, 0, 0, 0, 0)", num)
        Dim b = Entrar(91, 77)
        b.Abrir(Carpeta & "formato_factura.aspx?NumFormatoFactura=" & num)
        Dim f1 = Fila(b.Html, 1), f2 = Fila(b.Html, 2), f3 = Fila(b.Html, 3)
        Assert.Matches("name=""" & Regex.Escape(f1) & "ChkAgregarElemento"" checked", b.Html)
        Assert.DoesNotMatch("name=""" & Regex.Escape(f2) & "ChkAgregarElemento"" checked", b.Html)
        Assert.Matches("<option selected=""selected"" value=""2"">", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {
            {"CFormatoFactura", "MODIFICADO"}, {"CNumArtFact", "4"}, {"ChkIVADesglosado", "on"},
            {f1 & "CColumna", "2"}, {f3 & "ChkAgregarElemento", "on"}, {f3 & "CRenglon", "2"}, {f3 & "CColumna", "0"}, {f3 & "CTamano", "30"}}, "BtnAceptar")
        ' No invoice of this format yet: no preview, the page stays.
        Assert.Null(b.Redireccion)
        Assert.Equal("MODIFICADO,4,1,0", CStr(S.Valor("Select Descripcion + ',' + Ltrim(Str(NumArtFact)) + ',' + Ltrim(Str(IVADesglosado)) + ',' + Ltrim(Str(ClavePemex)) From TTFormatoFactura Where NumFormatoFactura = @p0", num)))
        Assert.Equal(2, CInt(S.Valor("Select Columna From TPosFactura Where NumFormatoFactura = @p0 and NumElementoFact = 1", num)))
        Assert.Equal(30, CInt(S.Valor("Select Tamaño From TPosFactura Where NumFormatoFactura = @p0 and NumElementoFact = 3 and Renglon = 2", num)))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TPosFactura Where NumFormatoFactura = @p0 and NumElementoFact = 2", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFormatoFactura = @p0 and Descripcion = 'Modif Formato Factura: MODIFICADO'", num)))
    End Sub

    ' A format in a series with an invoice: saving prints that invoice with the layout into the preview file.
    Private Function FormatoConFactura(razonSocial As String) As Object
        Dim num = NuevoFormato("PREVIA")
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values(@p0, 'EF', 'EFA010101AAA') Select @@IDENTITY", razonSocial)
        Dim serie = S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFormatoFactura) Values(1, 'A', @p0) Select @@IDENTITY", num)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Monto, FolioInicial, FolioFinal, TipoFactura) Values(1, @p0, @p1, 1, 100, 0, 0, 0)", serie, empresa)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 20, 2)", num)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 2, 1, 22, 13, 2)", num)
        Return num
    End Function

    <Fact>
    Public Sub GuardarConFacturaEscribeLaVistaPreviaYLaAbre()
        Dim razon = "PREVIA " & S.NuevoId()
        Dim num = FormatoConFactura(razon)
        Dim b = Entrar(91, 75)
        b.Abrir(Carpeta & "formato_factura.aspx?NumFormatoFactura=" & num)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.EndsWith("/centro/facturacion/formatos/formatos.aspx?MostrarFactura=1", b.Redireccion)
        Assert.Contains(razon.PadRight(22) & "EFA010101AAA", b.Abrir("temporales/FacturaPrevia.txt"))
        b.Abrir(Carpeta & "formatos.aspx?MostrarFactura=1")
        Assert.Matches("window.open\('/centro/radecexe/wfm.dll/Archivo\?archivo=/[^']*/temporales/FacturaPrevia.txt'", b.Html)
    End Sub

    <Fact>
    Public Sub CamposEmpalmadosMuestranElAviso()
        Dim num = FormatoConFactura("EMPALME")
        Dim b = Entrar(91, 73)
        b.Abrir(Carpeta & "formato_factura.aspx?NumFormatoFactura=" & num)
        ' RFC moved to column 5 starts inside Razon Social (columns 0 to 19).
        b.Publicar(New Dictionary(Of String, String) From {{Fila(b.Html, 2) & "CColumna", "5"}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Contains("ERROR, se esta empalmando una o varias cadenas de texto. Error en: RFC", b.Html)
        Assert.Equal(5, CInt(S.Valor("Select Columna From TPosFactura Where NumFormatoFactura = @p0 and NumElementoFact = 2", num)))
    End Sub
End Class
