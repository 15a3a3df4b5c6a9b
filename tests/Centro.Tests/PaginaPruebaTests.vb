' 013: comunes/prueba.aspx. (Its btnAceptar user control is hosted by no page, so no job of it runs.)
<Collection("sitio")>
Public Class PaginaPruebaTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub LaPaginaDePruebaMuestraElEquipoYLaFecha()
        Dim b As New Navegador(S)
        b.Abrir("comunes/prueba.aspx")
        Assert.Matches("^IP: \S+<br>Fecha: " & Now.ToString("dd/MM/yyyy") & " \d\d:\d\d:\d\d", b.Texto("Label1"))
    End Sub
End Class
