' 067: verificar_usuario_selvoto.aspx and alta_usuario_remoto.aspx (C#), plain-text answers to a program: whether a key
' identifier may add users, and adding a user on an operator's identifier, in one transaction.
<Collection("sitio")>
Public Class UsuariosRemotosTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Operador(opciones As String) As String
        Dim id = S.NuevoId()
        S.Valor("Insert TUsuarios(Identificador, Nombre, SobreNombre, OpcionesRemoto) Values(@p0, 'OPERADOR', 'OP', @p1)", id, opciones)
        Return id
    End Function

    Private Function Verificar(id As String) As String
        Return New Navegador(S).Abrir("verificar_usuario_selvoto.aspx?identificador=" & id)
    End Function

    Private Function Alta(id As String, operadorId As String, nombre As String) As String
        Return New Navegador(S).Abrir("alta_usuario_remoto.aspx?Identificador=" & id & "&IdentificadorANT=" & operadorId &
                                      "&OpcionesRemoto=0100000000&Nombre=" & Uri.EscapeDataString(nombre) & "&SobreNombre=NUEVO")
    End Function

    <Fact>
    Public Sub VerificarUsuarioConPrivilegiosDeAlta()
        Assert.Equal("1 1100000000 USUARIO CON PRIVILEGIOS DE ALTA", Verificar(Operador("11")))
    End Sub

    <Fact>
    Public Sub VerificarUsuarioSinPrivilegiosONoEncontrado()
        Assert.Equal("2 USUARIO SIN PRIVILEGIOS DE ALTA", Verificar(Operador("0111111111")))
        Assert.Equal("3 USUARIO NO ENCONTRADO", Verificar(S.NuevoId()))
    End Sub

    ' Opciones that are empty or start with a letter do not convert to a Boolean.
    <Fact>
    Public Sub VerificarOpcionesSinDigitoEsError()
        Assert.Equal("4 ERROR BUSCANDO USUARIO", Verificar(Operador("")))
        Assert.Equal("4 ERROR BUSCANDO USUARIO", Verificar(Operador("X")))
    End Sub

    ' The new identifier is made, locked to the new user (localization 7), and the log names the operator and the first 43 letters.
    <Fact>
    Public Sub AltaGuardaUsuarioIdentificadorYBitacora()
        Dim oper = Operador("1000000000")
        Dim id = S.NuevoId("R7")
        Dim nombre = "CONDUCTOR REMOTO " & New String("N"c, 40)
        Assert.Equal("0 USUARIO INGRESADO SATISFACTORIAMENTE", Alta(id, oper, nombre))
        Dim num = CInt(S.Valor("Select NumUsuario From TUsuarios Where Identificador = @p0 and Nombre = @p1 and SobreNombre = 'NUEVO' and OpcionesRemoto = '0100000000'", id, nombre))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TipoIden = 0 and TLocalizacionId = 7 and NumProp = @p1", id, num)))
        Dim operNum = S.Valor("Select NumUsuario From TUsuarios Where Identificador = @p0", oper)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumUsuario = @p0 and NumUsu = @p1 and Descripcion = @p2", operNum, num, "Alta de Usuario: " & nombre.Substring(0, 43))))
    End Sub

    ' An identifier already in TIdentificadores and still free (localization up to 1) is taken as it is.
    <Fact>
    Public Sub AltaTomaUnIdentificadorLibreExistente()
        Dim id = S.NuevoId("R7")
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId) Values(@p0, 3, 1)", id)
        Assert.Equal("0 USUARIO INGRESADO SATISFACTORIAMENTE", Alta(id, Operador("1"), "LIBRE"))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TIdentificadores Where Identificador = @p0 and TipoIden = 3 and TLocalizacionId = 7", id)))
    End Sub

    <Fact>
    Public Sub AltaSinPrivilegiosONoEncontradoNoGuardaNada()
        Dim id = S.NuevoId("R7")
        Assert.Equal("2 USUARIO SIN PRIVILEGIOS DE ALTA", Alta(id, Operador("0111111111"), "SIN"))
        Assert.Equal("3 USUARIO NO ENCONTRADO", Alta(id, S.NuevoId(), "SIN"))
        Assert.Equal(0, CInt(S.Valor("Select (Select Count(*) From TUsuarios Where Identificador = @p0) + (Select Count(*) From TIdentificadores Where Identificador = @p0)", id)))
    End Sub

    ' An identifier already assigned elsewhere is not available: everything rolls back.
    <Fact>
    Public Sub AltaConIdentificadorOcupadoDeshaceTodo()
        Dim id = S.NuevoId("R7")
        S.Valor("Insert TIdentificadores(Identificador, TipoIden, TLocalizacionId) Values(@p0, 0, 5)", id)
        Assert.Equal("6 ERROR AL VERIFICAR DISPONIBILIDAD DEL IDENTIFICADOR", Alta(id, Operador("1"), "OCUPADO"))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TUsuarios Where Identificador = @p0", id)))
        Assert.Equal(5, CInt(S.Valor("Select TLocalizacionId From TIdentificadores Where Identificador = @p0", id)))
    End Sub
End Class
