' 049: a client company's remote sign-in (remoto/movil.aspx: RFC and access code) and its department's
' (remoto/movil_depto.aspx: department and its access code).
<Collection("sitio")>
Public Class EntradaRemotoEmpresasTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Shared ReadOnly Imagen As New Dictionary(Of String, String) From {{"BtnAceptar.x", "5"}, {"BtnAceptar.y", "5"}}

    Private Shared Function Con(campos As Dictionary(Of String, String)) As Dictionary(Of String, String)
        For Each c In Imagen
            campos(c.Key) = c.Value
        Next
        Return campos
    End Function

    ' A new company with access code CLAVE and one department with code DEP; gives back the company's RFC.
    Private Function NuevaEmpresa(ByRef depto As Object) As String
        Dim rfc = "R" & S.NuevoId("")
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, CodAccesoRem) Values('EMPRESA ' + @p0, 'ER', @p0, 'CLAVE') Select @@IDENTITY", rfc)
        depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion, CodAccesoRem) Values(@p0, 'REPARTO', 'DEP') Select @@IDENTITY", emp)
        Return rfc
    End Function

    Private Function Entrar(rfc As String, clave As String) As Navegador
        Dim b As New Navegador(S)
        b.Abrir("remoto/movil.aspx")
        b.Publicar(Con(New Dictionary(Of String, String) From {{"CRFC", rfc}, {"CClave", clave}}))
        Return b
    End Function

    <Fact>
    Public Sub LaEmpresaEntraConSuRfcYClave()
        Dim depto As Object = Nothing
        Dim b = Entrar(NuevaEmpresa(depto), "CLAVE")
        Assert.Equal("/centro/remoto/selvoto_remoto.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaClaveErroneaNoEntra()
        Dim depto As Object = Nothing
        Dim b = Entrar(NuevaEmpresa(depto), "OTRA")
        Assert.Null(b.Redireccion)
        Assert.Contains("name=""CRFC""", b.Html)
    End Sub

    <Fact>
    Public Sub ElDepartamentoEntraConSuCodigo()
        Dim depto As Object = Nothing
        Dim b = Entrar(NuevaEmpresa(depto), "CLAVE")
        b.Abrir("remoto/movil_depto.aspx")
        Assert.Contains("<option value=""" & depto.ToString() & """>REPARTO</option>", b.Html)
        b.Publicar(Con(New Dictionary(Of String, String) From {{"CDepto", depto.ToString()}, {"CCodAccesoRemDepto", "DEP"}}))
        Assert.Equal("/centro/remoto/selvoto_remoto.aspx?algo=0", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnCodigoDeDepartamentoErroneoNoEntra()
        Dim depto As Object = Nothing
        Dim b = Entrar(NuevaEmpresa(depto), "CLAVE")
        b.Abrir("remoto/movil_depto.aspx")
        b.Publicar(Con(New Dictionary(Of String, String) From {{"CDepto", depto.ToString()}, {"CCodAccesoRemDepto", "MAL"}}))
        Assert.Null(b.Redireccion)
        Assert.Contains(">REPARTO</option>", b.Html)
    End Sub

    <Fact>
    Public Sub SinEmpresaElDepartamentoVaAlError()
        Dim b As New Navegador(S)
        b.Abrir("remoto/movil_depto.aspx")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-2&err=20", b.Redireccion)
    End Sub
End Class
