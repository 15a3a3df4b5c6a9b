' 063: system users (usuarios/): list and search, view, add, modify, delete, suspend and activate.
<Collection("sitio")>
Public Class UsuariosTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "usuarios/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    Private Function Num(identificador As String) As Integer
        Return CInt(S.Valor("Select NumUsuario From TUsuarios Where Identificador = @p0", identificador))
    End Function

    ' A key identifier in TIdentificadores at the given location (1: free, 7: a user's).
    Private Function Llave(localizacion As Integer, Optional prop As Integer = 0) As String
        Dim id = S.NuevoId("B1")
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId, NumProp, Firma) Values(@p0, 0, @p1, @p2, 0)", id, localizacion, prop)
        Return id
    End Function

    ' The list searched for one user, then that user's row chosen.
    Private Sub Elegir(b As Navegador, opcion As Integer, identificador As String)
        b.Abrir(Carpeta & "listar_usuarios.aspx?opcion=" & opcion)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", identificador}}, "BtnBuscarUsuario")
        b.Publicar(Nothing, Regex.Match(b.Html, "__doPostBack\(&#39;(DatosUsuario[^&]*)&#39;").Groups(1).Value, evento:=True)
    End Sub

    Private Shared Function Hash(clave As String) As String
        Return Convert.ToBase64String(Security.Cryptography.SHA1.HashData(Text.Encoding.UTF8.GetBytes(clave)))
    End Function

    <Fact>
    Public Sub ListarBuscaYAbreLaConsulta()
        Dim id = S.NuevoUsuario(44), otro = S.NuevoUsuario(44)
        Dim b = Entrar(91, 44)
        b.Abrir(Carpeta & "listar_usuarios.aspx?opcion=44")
        Assert.Equal("Consulta de Usuarios", b.Texto("Titulo"))
        Elegir(b, 44, id)
        Assert.Equal("/centro/usuarios/consulta_usuario.aspx?NumUsuario=" & Num(id) & "&idenvalidar=", Regex.Replace(b.Redireccion, "idenvalidar=.*", "idenvalidar="))
        b.Abrir(Carpeta & "listar_usuarios.aspx?opcion=44")
        Assert.Contains(id, b.Html)
        Assert.DoesNotContain(otro, b.Html)
        b.Publicar(Nothing, "BtnAlta")
        Assert.StartsWith("/centro/usuarios/alta_usuario.aspx?idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub LeerPoneLaLlaveDeLaTerminalEnLaBusqueda()
        Dim segunda = S.NuevoId("B2")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 44), segunda)
        b.Abrir(Carpeta & "listar_usuarios.aspx?opcion=44")
        b.Publicar(Nothing, "BtnLeer")
        Assert.Matches("value=""" & segunda & """[^>]*name=""CBusqueda2""", b.Html)
    End Sub

    <Fact>
    Public Sub ConsultaMuestraElUsuarioYSusOpciones()
        Dim id = S.NuevoUsuario(41, 44)
        Dim b = Entrar(91, 44)
        b.Abrir(Carpeta & "consulta_usuario.aspx?NumUsuario=" & Num(id))
        Assert.Equal(id, b.Texto("CIdentificador"))
        Assert.Equal("U" & id, b.Texto("CNombre"))
        Assert.Equal("ACTIVO", b.Texto("CEstadoOper"))
        Assert.Contains(">.BAJA USUARIO</option>", b.Html)
        Assert.Contains(">.CONSULTA USUARIO</option>", b.Html)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/usuarios/listar_usuarios\.aspx\?opcion=44&idenvalidar=\w+&NumUsuario=" & Num(id) & "$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnUsuarioQueNoExisteLlevaAlError164()
        Dim b = Entrar(91, 44)
        b.Abrir(Carpeta & "consulta_usuario.aspx?NumUsuario=32000")
        Assert.Contains("err=164", b.Redireccion)
    End Sub

    <Fact>
    Public Sub AltaCreaElUsuarioConSusOpcionesYSuLlave()
        Dim llave = Me.Llave(1), nombre = "ALTA " & S.NuevoId()
        Dim master = S.NuevoUsuario(91, 42, 44)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), master)
        b.Abrir(Carpeta & "alta_usuario.aspx")
        Assert.Contains("<option value=""44"">.CONSULTA USUARIO</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", llave}, {"CNombre", nombre}, {"CSobreNombre", "ALTA"},
                   {"CDias", "10"}, {"CHoras", "0130"}, {"CClave", "abc"}, {"OpcionesAut", "42,44"}}, "BtnAceptar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Dim nuevo = Num(llave)
        Assert.Equal(Hash("abc"), CStr(S.Valor("Select Clave From TUsuarios Where NumUsuario = @p0 and Nombre = @p1 and EstadoOper = 1", nuevo, nombre)))
        Assert.Equal(New Date(1979, 2, 7, 1, 30, 0), CDate(S.Valor("Select FechaCadMovs From TUsuarios Where NumUsuario = @p0", nuevo)))
        Assert.Equal(86, CInt(S.Valor("Select Sum(Opcion) From TOpcionesAut Where NumUsuario = @p0", nuevo)))
        Assert.Equal(nuevo, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 7", llave)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumUsuario = @p0 and NumUsu = @p1 and Descripcion = @p2", Num(master), nuevo, "Alta de Usuario: " & nombre)))
    End Sub

    <Fact>
    Public Sub AltaSinOpcionesCreaElUsuario()
        Dim llave = Me.Llave(1)
        Dim b = Entrar(91, 42)
        b.Abrir(Carpeta & "alta_usuario.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", llave}, {"CNombre", "SIN OPCIONES"}, {"CSobreNombre", "SINOP"}}, "BtnAceptar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TOpcionesAut Where NumUsuario = @p0", Num(llave))))
    End Sub

    <Fact>
    Public Sub AltaConLlaveOcupadaLlevaAlError359YNoDejaLaBaseBloqueada()
        Dim ocupada = Llave(7, 1)
        Dim b = Entrar(91, 42)
        b.Abrir(Carpeta & "alta_usuario.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", ocupada}, {"CNombre", "OCUPADA"}, {"CSobreNombre", "OCUP"}}, "BtnAceptar")
        Assert.Contains("err=359&ref=" & ocupada, b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TUsuarios Where Identificador = @p0", ocupada)))
        ' The transaction the page left open had only read: other connections still write at once.
        Dim reloj = Stopwatch.StartNew()
        S.Valor("Update TIdentificadores Set Firma = 1 Where Identificador = @p0", ocupada)
        Assert.True(reloj.Elapsed.TotalSeconds < 5)
    End Sub

    <Fact>
    Public Sub ModificaGuardaDatosClaveLlaveYSoloOpcionesDeQuienModifica()
        Dim id = S.NuevoUsuario(44)
        Dim num = Me.Num(id)
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId, NumProp, Firma) Values(@p0, 0, 7, @p1, 0)", id, num)
        ' As alta leaves them: a password and an expiry.
        S.Valor("Update TUsuarios Set Clave = @p0, FechaCadMovs = '19790227' Where NumUsuario = @p1", Hash("vieja"), num)
        Dim nueva = Llave(1)
        Dim b = Entrar(91, 41, 42, 43)
        Elegir(b, 42, id)
        Assert.StartsWith("/centro/usuarios/modifica_usuario.aspx?NumUsuario=" & num & "&idenvalidar=", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Null(b.Redireccion)
        Assert.Contains("<option value=""44"">.CONSULTA USUARIO</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", nueva}, {"CLocalizacion", "1"}, {"CNombre", "MODIFICADO"},
                   {"CDias", "10"}, {"CHoras", "0130"}, {"CClave", "nueva"}, {"OpcionesAut", "41,43,97"}}, "BtnAceptar")
        Assert.Equal("/centro/usuarios/listar_usuarios.aspx?opcion=42&idenvalidar=", Regex.Replace(b.Redireccion, "idenvalidar=\w+&NumUsuario=\d+", "idenvalidar="))
        Assert.Equal(Hash("nueva"), CStr(S.Valor("Select Clave From TUsuarios Where NumUsuario = @p0 and Identificador = @p1 and Nombre = 'MODIFICADO'", num, nueva)))
        Assert.Equal(New Date(1979, 2, 7, 1, 30, 0), CDate(S.Valor("Select FechaCadMovs From TUsuarios Where NumUsuario = @p0", num)))
        Assert.Equal(84, CInt(S.Valor("Select Sum(Opcion) From TOpcionesAut Where NumUsuario = @p0", num)))
        Assert.Equal(num, CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 7", nueva)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 1 and NumProp = 0", id)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumUsu = @p0 and Descripcion = 'Modif de Usuario: MODIFICADO'", num)))
        ' The form shows back what was saved: 10 days and 01:30.
        b.Abrir(Carpeta & "modifica_usuario.aspx?NumUsuario=" & num)
        Assert.Matches("value=""0130""[^>]*name=""CHoras""", b.Html)
    End Sub

    <Fact>
    Public Sub SuspenderYActivarPreguntanYAvisan()
        Dim id = S.NuevoUsuario(44)
        Dim b = Entrar(91, 43)
        Elegir(b, 43, id)
        Assert.Contains("confirm(""Seguro que quiere Suspender a U" & id & """)", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Usuario Suspendido"")", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select EstadoOper From TUsuarios Where Identificador = @p0", id)))
        Elegir(b, 43, id)
        Assert.Contains("confirm(""Seguro que quiere Activar a U" & id & """)", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Contains("alert(""Usuario Activado"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select EstadoOper From TUsuarios Where Identificador = @p0", id)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumUsu = @p0 and Descripcion in (@p1, @p2)", Num(id), "Susp de Usuario: U" & id, "Activar Usuario: U" & id)))
    End Sub

    <Fact>
    Public Sub BajaEliminaAlUsuarioYLiberaSuLlave()
        Dim id = S.NuevoUsuario(44)
        Dim num = Me.Num(id)
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId, NumProp, Firma) Values(@p0, 0, 7, @p1, 0)", id, num)
        Dim b = Entrar(91, 41)
        Elegir(b, 41, id)
        Assert.Contains("confirm(""La eliminación de este registro", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TUsuarios Where NumUsuario = @p0", num)))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TUsuarios Where NumUsuario = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 0 and NumProp = 0", id)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumUsu = @p0 and Descripcion = @p1", num, "Baja de Usuario: U" & id)))
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoEntra()
        Dim b = Entrar(91, 44)
        b.Abrir(Carpeta & "listar_usuarios.aspx?opcion=43")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "alta_usuario.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "modifica_usuario.aspx?NumUsuario=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
End Class
