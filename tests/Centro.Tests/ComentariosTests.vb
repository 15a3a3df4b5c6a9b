' 057: comentarios (C#), the invoice comments (TComentarios) edited row by row, behind options 73, 75, 77 or 79.
<Collection("sitio")>
Public Class ComentariosTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "comentarios.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    Private Function NuevoComentario(comentario As String, cancelado As Boolean) As Integer
        Dim num = CInt(S.Valor("Select IsNull(Max(NumComentario), 0) + 1 From TComentarios"))
        S.Valor("Insert TComentarios(NumComentario, Comentario, Cancelado, Dirigido) Values(@p0, @p1, @p2, 'CLIENTES')", num, comentario, cancelado)
        Return num
    End Function

    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?</tr>", RegexOptions.Singleline).Value
    End Function

    Private Shared Function Comando(b As Navegador, num As Integer, texto As String) As String
        Return Regex.Match(Fila(b, num), "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">" & texto & "</a>").Groups(1).Value
    End Function

    Private Shared Function Campo(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirMuestraLosComentarios()
        Dim texto = "GRACIAS " & S.NuevoId()
        Dim num = NuevoComentario("  " & texto & "  ", False)
        Dim b = Entrar(73)
        b.Abrir(Pagina)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Matches("<td>" & num & "</td><td>False</td><td>CLIENTES</td><td>" & texto & "</td><td>ACTIVO</td>", Fila(b, num))
    End Sub

    ' Edit shows the row's state chosen; Update stores the text trimmed and the state chosen.
    <Fact>
    Public Sub EditarYActualizarGuardaElComentario()
        Dim num = NuevoComentario("PAGO EN 30 DIAS", True)
        Dim texto = "PAGO EN 15 DIAS " & S.NuevoId()
        Dim b = Entrar(79)
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, num, "Editar"), evento:=True)
        Assert.Matches("<option selected=""selected"" value=""True"">CANCELADO</option>", Fila(b, num))
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CComentario"), " " & texto & " "}, {Campo(b, "CCancelado"), "False"}},
                   Comando(b, num, "Actualizar"), evento:=True)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TComentarios Where NumComentario = @p0 and Comentario = @p1 and Cancelado = 0", num, texto)))
        Assert.Equal("", Campo(b, "CComentario"))
        Assert.Contains("<td>" & texto & "</td><td>ACTIVO</td>", Fila(b, num))
    End Sub

    <Fact>
    Public Sub CancelarSaleDeLaEdicionSinGuardar()
        Dim num = NuevoComentario("CONTADO", False)
        Dim b = Entrar(75)
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, num, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CComentario"), "OTRO"}, {Campo(b, "CCancelado"), "True"}},
                   Comando(b, num, "Cancelar"), evento:=True)
        Assert.Equal("", Campo(b, "CComentario"))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TComentarios Where NumComentario = @p0 and Comentario = 'CONTADO' and Cancelado = 0", num)))
    End Sub

    <Fact>
    Public Sub SinNingunaDeLasOpcionesNoEntra()
        Dim b = Entrar()
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
