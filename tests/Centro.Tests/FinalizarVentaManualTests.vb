' Part 048: the list of manual sales to finish (finalizar_venta_manual) and the manual-sale
' authorisation form (autorizacion_venta_manual3, whose page class holds only its controls).
<Collection("sitio")>
Public Class FinalizarVentaManualTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/operacion/ventascombustibles/finalizar_venta_manual.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    ' A company with one pending sale (NumVentaPorAutorizar porAutorizar) of a new driver and vehicle.
    Private Function NuevaVentaPendiente(razon As String, porAutorizar As Integer, Optional codAut2 As String = "0") As Integer
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'FV') Select @@IDENTITY", razon)
        Dim cond = S.Valor("Insert TConductores(NumEmpresa, Nombre, SobreNombre) Values(@p0, 'PEDRO', 'PEDRITO') Select @@IDENTITY", emp)
        Dim vehi = S.Valor("Insert TVehiculos(NumEmpresa, Placas) Values(@p0, 'XYZ-9') Select @@IDENTITY", emp)
        Return CInt(S.Valor("Insert TVentasPendientes(NumVentaPorAutorizar, NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, CodAut2) Values(@p0, 4, 2, @p1, @p2, @p3, @p4) Select @@IDENTITY",
                            porAutorizar, emp, cond, vehi, codAut2))
    End Function

    <Fact>
    Public Sub ListaLasVentasPendientesYLlevaAFinalizar()
        Dim razon = "FINALIZA " & S.NuevoId()
        Dim num = NuevaVentaPendiente(razon, 1)
        Dim sinAutorizar = NuevaVentaPendiente(razon, 0)
        Dim hecha = NuevaVentaPendiente(razon, 1, "A1")
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        Assert.Matches("<td>" & num & "</td><td>4</td><td>" & razon & "</td><td>2</td><td>PEDRITO</td><td>XYZ-9</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & sinAutorizar & "</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & hecha & "</td>", b.Html)
        b.Publicar(Nothing, Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline).Groups(1).Value, evento:=True)
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/finalizar_venta_manual2.aspx?NumVentaPendiente=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarFiltraPorEmpresa()
        Dim razon = "BUSCA " & S.NuevoId()
        Dim num = NuevaVentaPendiente(razon, 1)
        Dim otra = NuevaVentaPendiente("OTRA " & S.NuevoId(), 1)
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", razon}}, "BtnBuscar")
        Assert.Matches("<tr>\s*<td>" & num & "</td>", b.Html)
        Assert.DoesNotMatch("<tr>\s*<td>" & otra & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub SinPrivilegioVuelveAlMenu()
        Dim b = Sesion()
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
