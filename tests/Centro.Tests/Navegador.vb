Imports System.Net
Imports System.Net.Http

' A browser session on the site: keeps the session cookie, follows nothing by itself, and posts a
' Web Forms page back with its hidden state, its fields and the control that fired.
Public Class Navegador
    Private ReadOnly Sitio As Sitio
    Private ReadOnly Cliente As HttpClient
    Public Html As String = ""
    Public Direccion As String = ""
    Public Redireccion As String

    Public Sub New(sitio As Sitio)
        Me.Sitio = sitio
        Cliente = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {
            .Timeout = TimeSpan.FromMinutes(5)}
    End Sub

    ' Signs in the way a workstation does: index.aspx, then lectura.aspx, with the terminal's signed URLs.
    Public Function Entrar(adap As String, id1 As String, Optional id2 As String = "0", Optional pc As String = "PC") As Navegador
        Dim urls = Sitio.Terminal(adap, id1, id2, pc)
        Abrir(urls(0))
        Abrir(urls(1))
        Return Me
    End Function

    Public Function Abrir(pagina As String) As String
        Return Enviar(New HttpRequestMessage(HttpMethod.Get, Absoluta(pagina)))
    End Function

    ' Posts the current page back. campos: name/value pairs; boton: the name of the clicked button,
    ' or a control name for __EVENTTARGET when evento is True (AutoPostBack, LinkButton, DataGrid command).
    ' A field given Nothing is left out, as a browser leaves out an unchecked box.
    Public Function Publicar(campos As Dictionary(Of String, String), Optional boton As String = Nothing, Optional evento As Boolean = False, Optional argumento As String = "") As String
        Dim forma = Campos_(Html)
        forma("__EVENTTARGET") = If(evento, boton, "")
        forma("__EVENTARGUMENT") = If(evento, argumento, "")
        If campos IsNot Nothing Then
            For Each c In campos
                If c.Value Is Nothing Then forma.Remove(c.Key) Else forma(c.Key) = c.Value
            Next
        End If
        If boton IsNot Nothing AndAlso Not evento Then
            Dim m = Regex.Match(Html, "<input[^>]*name=""" & Regex.Escape(boton) & """[^>]*>", RegexOptions.IgnoreCase)
            forma(boton) = If(m.Success, Atributo(m.Value, "value"), "")
        End If
        Dim accion = Regex.Match(Html, "<form[^>]*action=""([^""]*)""", RegexOptions.IgnoreCase)
        Dim destino As New Uri(New Uri(Direccion), WebUtility.HtmlDecode(If(accion.Success, accion.Groups(1).Value, Direccion)))
        Dim req As New HttpRequestMessage(HttpMethod.Post, destino) With {.Content = New FormUrlEncodedContent(forma)}
        Return Enviar(req)
    End Function

    ' Posts the current page back as multipart/form-data with one uploaded file (<input type="file" name=campo>).
    Public Function Subir(campo As String, nombre As String, contenido As String, boton As String, Optional campos As Dictionary(Of String, String) = Nothing) As String
        Dim forma = Campos_(Html)
        forma("__EVENTTARGET") = ""
        forma("__EVENTARGUMENT") = ""
        If campos IsNot Nothing Then
            For Each c In campos
                forma(c.Key) = c.Value
            Next
        End If
        Dim m = Regex.Match(Html, "<input[^>]*name=""" & Regex.Escape(boton) & """[^>]*>", RegexOptions.IgnoreCase)
        forma(boton) = If(m.Success, Atributo(m.Value, "value"), "")
        Dim datos As New MultipartFormDataContent()
        For Each c In forma
            Dim parte As New StringContent(c.Value)
            parte.Headers.ContentType = Nothing
            datos.Add(parte, c.Key)
        Next
        datos.Add(New ByteArrayContent(Text.Encoding.UTF8.GetBytes(contenido)), campo, nombre)
        Dim accion = Regex.Match(Html, "<form[^>]*action=""([^""]*)""", RegexOptions.IgnoreCase)
        Dim destino As New Uri(New Uri(Direccion), WebUtility.HtmlDecode(If(accion.Success, accion.Groups(1).Value, Direccion)))
        Return Enviar(New HttpRequestMessage(HttpMethod.Post, destino) With {.Content = datos})
    End Function

    Private Function Enviar(req As HttpRequestMessage) As String
        Dim resp = Cliente.SendAsync(req).Result
        Direccion = req.RequestUri.ToString()
        Html = resp.Content.ReadAsStringAsync().Result
        Redireccion = If(resp.Headers.Location Is Nothing, Nothing, resp.Headers.Location.ToString())
        Return Html
    End Function

    Private Function Absoluta(pagina As String) As Uri
        Return If(pagina.StartsWith("http"), New Uri(pagina), New Uri(New Uri(Sitio.Url), pagina))
    End Function

    ' The fields a browser would send: inputs (checked ones only for checkboxes and radios),
    ' the selected option of each select, and textareas.
    Private Shared Function Campos_(html As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(html, "<input[^>]*>", RegexOptions.IgnoreCase)
            Dim nombre = Atributo(m.Value, "name"), tipo = LCase(Atributo(m.Value, "type"))
            If nombre = "" OrElse tipo = "submit" OrElse tipo = "button" OrElse tipo = "image" Then Continue For
            If (tipo = "checkbox" OrElse tipo = "radio") AndAlso Not Regex.IsMatch(m.Value, "\schecked", RegexOptions.IgnoreCase) Then Continue For
            d(nombre) = If(tipo = "checkbox" AndAlso Atributo(m.Value, "value") = "", "on", Atributo(m.Value, "value"))
        Next
        For Each m As Match In Regex.Matches(html, "<select[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim sel = Regex.Match(m.Groups(2).Value, "<option[^>]*selected[^>]*>", RegexOptions.IgnoreCase)
            If Not sel.Success Then sel = Regex.Match(m.Groups(2).Value, "<option[^>]*>", RegexOptions.IgnoreCase)
            If sel.Success Then d(WebUtility.HtmlDecode(m.Groups(1).Value)) = Atributo(sel.Value, "value")
        Next
        For Each m As Match In Regex.Matches(html, "<textarea[^>]*name=""([^""]*)""[^>]*>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            d(WebUtility.HtmlDecode(m.Groups(1).Value)) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return d
    End Function

    Private Shared Function Atributo(etiqueta As String, nombre As String) As String
        Dim m = Regex.Match(etiqueta, "\s" & nombre & "\s*=\s*""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), "")
    End Function

    ' Text of the element with that id (labels render as spans).
    Public Function Texto(id As String) As String
        Dim m = Regex.Match(Html, "<(\w+)[^>]*id=""" & Regex.Escape(id) & """[^>]*>(.*?)</\1>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(2).Value), Nothing)
    End Function
End Class
