' 072: modifica_formato, the text-file report formats (TFormatosRepTexto), behind option 63.
<Collection("sitio")>
Public Class FormatosTextoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "reportes/texto/formatos_texto/modifica_formato.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A browser posts the two selected options of Columnas as "[Fecha/],[Monto/]".
    <Fact>
    Public Sub AltaGuardaElFormatoYLaBitacora()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Pagina)
        Dim nombre = "ALTA" & S.NuevoId()
        b.Publicar(New Dictionary(Of String, String) From {{"CNombre", nombre}, {"Columnas", "[Fecha/],[Monto/]"}}, "BtnAceptar")
        Assert.EndsWith("/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx", b.Redireccion)
        Dim num = S.Valor("Select NumFormato From TFormatosRepTexto Where Nombre = @p0", nombre)
        Assert.Equal("[Fecha/][Monto/]", CStr(S.Valor("Select Formato From TFormatosRepTexto Where NumFormato = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFormato = @p0 and Descripcion = @p1", num, "Alta de Formato Reporte Archivo Texto: " & Left(nombre, 20))))
    End Sub

    <Fact>
    Public Sub AbrirMuestraLasColumnasYModificarLasGuarda()
        Dim num = S.Valor("Insert TFormatosRepTexto(Nombre, Formato) Values('ORIGINAL', '[Fecha/][Litros/]') Select @@IDENTITY")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Pagina & "?NumFormato=" & num)
        Assert.Contains("value=""ORIGINAL""", b.Html)
        Assert.Matches("<option value=""\[Fecha/\]"">\[Fecha/\]</option>\s*<option value=""\[Litros/\]"">", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CNombre", "CAMBIADO"}, {"Columnas", "[Fecha/],[Litros/],[Monto/]"}}, "BtnAceptar")
        Assert.EndsWith("listar_formatos_texto.aspx", b.Redireccion)
        Assert.Equal("CAMBIADO", CStr(S.Valor("Select Nombre From TFormatosRepTexto Where NumFormato = @p0", num)))
        Assert.Equal("[Fecha/][Litros/][Monto/]", CStr(S.Valor("Select Formato From TFormatosRepTexto Where NumFormato = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFormato = @p0 and Descripcion = 'Modif de Formato Reporte Archivo Texto: CAMBIADO'", num)))

        ' A format saved with no columns selected has no "[" markers: it opens with its name and no columns.
        Dim vacio = S.Valor("Insert TFormatosRepTexto(Nombre, Formato) Values('SINCOLUMNAS', '') Select @@IDENTITY")
        b.Abrir(Pagina & "?NumFormato=" & vacio)
        Assert.Null(b.Redireccion)
        Assert.Contains("value=""SINCOLUMNAS""", b.Html)
        Assert.DoesNotContain("<option", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcion63NoEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnFormatoQueNoExisteLlevaAlError164()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Pagina & "?NumFormato=999999")
        Assert.Contains("comunes/error.aspx?back=-1&err=164", b.Redireccion)
    End Sub
End Class
