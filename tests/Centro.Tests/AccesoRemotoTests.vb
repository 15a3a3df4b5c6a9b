' 016: the landing page of the remote clients (remoto/index_remoto.aspx): the centre's data and the links.
<Collection("sitio")>
Public Class AccesoRemotoTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub PortadaMuestraElCentroYAbreElAccesoRemotoYLaDescarga()
        Dim b = New Navegador(S)
        b.Abrir("remoto/index_remoto.aspx")
        Assert.Equal(CStr(S.Valor("Select Str(NumCentro, 1) + '|' + RazonSocial + '|' + RFC + '|' + Telefono From TCentrosSelvoto Where NumCentro > 0 and RazonSocial <> 'BORRADO.'")),
                     String.Join("|", b.Texto("LNumEs"), b.Texto("LRazonSocial"), b.Texto("LRFC"), b.Texto("LTelefono")))
        Assert.Contains("<TITLE>Sistema Selvoto 2009</TITLE>", b.Html)
        Assert.Contains("<STRONG>ACCESO REMOTO CLIENTES SELVOTO</STRONG>", b.Html)
        Assert.Contains("function abrir(pagina, nombre)", b.Html)
        Assert.Contains("onclick=""abrir('/centro/remoto/selvoto_remoto.aspx','remoto')"" src=""/centro/design/selvoto.gif""", b.Html)
        Assert.Contains("onclick=""abrir('/centro/utilerias/crystal.exe','descarga')"" src=""/centro/design/Btn_Crystal.gif""", b.Html)
    End Sub
End Class
