' 016: the landing page of the remote clients (remoto/index_remoto.aspx).
<Collection("sitio")>
Public Class AccesoRemotoTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub PortadaAbreElAccesoRemotoYLaDescarga()
        Dim b = New Navegador(S)
        b.Abrir("remoto/index_remoto.aspx")
        Assert.Contains("<TITLE>Sistema Selvoto 2009</TITLE>", b.Html)
        Assert.Contains("<STRONG>ACCESO REMOTO CLIENTES SELVOTO</STRONG>", b.Html)
        Assert.Contains("function abrir(pagina, nombre)", b.Html)
        Assert.Contains("onclick=""abrir('/centro/remoto/selvoto_remoto.aspx','remoto')"" src=""/centro/design/selvoto.gif""", b.Html)
        Assert.Contains("onclick=""abrir('/centro/utilerias/crystal.exe','descarga')"" src=""/centro/design/Btn_Crystal.gif""", b.Html)
    End Sub
End Class
