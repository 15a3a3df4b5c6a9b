Imports System.Web.UI.WebControls

Partial Class modifica_usuario
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included, so the identity and permission checks below
    ''' always happen. The record and the lists are loaded only on the first request; on a postback
    ''' the controls keep what the user typed. The connection opened here is closed at the end of
    ''' this method.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Conexion As SqlClient.SqlConnection
        Dim AdaptadorSql As System.Data.SqlClient.SqlDataAdapter
        Dim Comando1 As SqlClient.SqlCommand
        Dim DS As System.Data.DataSet
        Dim DRA As SqlClient.SqlDataReader
        Dim SqlStr As String

        Dim Cadena As String

        'Validación de usuario a través de identificador
        Try
            ' The order matters: CadenaLID is stored in session before the first
            ' ObtenerIdentificador call (mode 1). Its result replaces Session("idenvalidar") and
            ' is copied to the hidden field so it goes back to the server with the next post.
            Session("CadenaLID") = ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Try
            ' The second call (mode 2) reads idenvalidar from the request rather than the session.
            ' The hidden idenvalidar2 field round-trips its result in the same way.
            Session("idenvalidar2") = ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
            idenvalidar2.Value = Session("idenvalidar2")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim DRAuxSegAux As String
        Dim DRAuxHoras As String

        Dim i, j As Integer

        Comando1 = New SqlClient.SqlCommand
        DS = New Data.DataSet

        Cadena = Application("Conexion")

        ' NumUsuario comes from the query string and is the row being edited. The label keeps it
        ' across postbacks, and every later query and the save handler read it from here.
        CNumUsuario.Text = Request("NumUsuario")

        Try
            Conexion = New SqlClient.SqlConnection(Cadena)
            Conexion.Open()
            Comando1.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        '--------------------------------SEGURIDAD---------------------------------------------------------------------------
        Dim ValidaSeguridad As New ClassSelvoto
        ' Any failure to open the connection has already redirected. Case 1 continues and records
        ' the editing user's nickname and number. Cases 0, -1 and 2 redirect away. Any other
        ' return value falls through to Case Else and the page goes on loading.
        Select Case ValidaSeguridad.Permiso(Application("Conexion"), Session("idenvalidar"), 42)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificar Usuario"
                Session("mensaje3") = "Opcion: Editar Usuario"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = ValidaSeguridad.SobreNombre
                ' CNumUsuarioMaster holds the editing user's number. It limits which options can
                ' be offered or granted, both on load and on save.
                CNumUsuarioMaster.Text = ValidaSeguridad.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case Else
        End Select

        If Not IsPostBack Then

            '-----------------------------------FIN SEGURIDAD-------------------------------------------------------------------

            '-----------------------------------COMBOS-------------------------------------------------------------------------
            Try
                ' The state combo is filled before the user row is read, so that the stored
                ' EstadoOper value can be found among its items.
                SqlStr = "Select * From TTEstadoOper"
                AdaptadorSql = New SqlClient.SqlDataAdapter(SqlStr, Conexion)
                AdaptadorSql.Fill(DS, "TTEstadoOper")
                CEstadoOper.DataSource = DS.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=22&error=" & Err.Description & "&sql=" & SqlStr)
            End Try
            '-----------------------------------FIN DE COMBOS------------------------------------------------------------------

            '------------------------------------DATOS--------------------------------
            Try
                SqlStr = "Select" & vbTab & _
                        "Identificador, Nombre, SobreNombre, EstadoOper, FechaCadMovs, OpcionesRemoto, CLave " & _
                        "From TUsuarios " & _
                        "Where NumUsuario = @NumUsuario"

                Comando1.CommandText = SqlStr
                Comando1.Parameters.Clear()
                Comando1.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                DRA = Comando1.ExecuteReader

                ' Read is not checked. If NumUsuario matches no row, reading the first column
                ' throws, and the Catch redirects with error 164.
                DRA.Read()

                CIdentificador.Text = Trim(DRA("Identificador"))
                CIdentificadorAnt.Value = Trim(DRA("Identificador"))
                CNombre.Text = Trim(DRA("Nombre"))
                CSobreNombre.Text = Trim(DRA("SobreNombre"))
                ' FindByValue returns Nothing when no item matches. IndexOf then gives -1, which
                ' leaves no state selected.
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByValue(DRA("EstadoOper")))
                CClave.Text = Trim(DRA("Clave"))
                ' CClaveAnt keeps the stored password value. The save handler compares against it
                ' to decide whether Clave must be written.
                CClaveAnt.Text = Trim(DRA("Clave"))

                COpcionesRemoto.Text = DRA("OpcionesRemoto")

                ' FechaCadMovs is shown as a whole number of days plus an hhmm string, counted
                ' from 28-01-1979. For example, a stored 30-01-1979 05:07 gives 2 days, 53 hours
                ' and 3187 minutes.
                CDias.Text = DateDiff(DateInterval.Day, CDate("28-01-1979"), CDate(DRA("FechaCadMovs")))
                DRAuxSegAux = DateDiff(DateInterval.Minute, CDate("28-01-1979"), CDate(DRA("FechaCadMovs")))
                DRAuxHoras = DateDiff(DateInterval.Hour, CDate("28-01-1979"), CDate(DRA("FechaCadMovs")))

                ' Removes the whole days from the hour count. In the example, 53 - 2*24 = 5.
                DRAuxHoras = DRAuxHoras - CDias.Text * 24

                ' Removes whole days and hours from the minute count. In the example, 3187 - 5*60
                ' - 2*1440 = 7.
                DRAuxSegAux = DRAuxSegAux - DRAuxHoras * 60 - CDias.Text * (60 * 24)

                ' Pads to two digits so that CHoras is four characters. In the example the result
                ' is "0507", which BtnAceptar splits again with Left and Right.
                If Len(DRAuxHoras) = 1 Then
                    DRAuxHoras = "0" & DRAuxHoras
                End If

                If Len(DRAuxSegAux) = 1 Then
                    DRAuxSegAux = "0" & DRAuxSegAux
                End If

                CHoras.Text = DRAuxHoras & DRAuxSegAux

                DRA.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & CNumUsuario.Text & "&error=" & Err.Description & "&sql=" & SqlStr)
            End Try
            '-------------------------------FIN DATOS------------------------------------


            '---------------------------------LISTAS-------------------------
            Try
                ' Fills the list of options the edited user already holds. Each row's Opcion
                ' becomes the item value, and that value is what gets posted back as OpcionesAut.
                SqlStr = "Select Descripcion, Nivel, Opcion " & _
                    "From TOpciones " & _
                    "Where Opcion in (Select Opcion From TOpcionesAut Where NumUsuario = @NumUsuario )"

                Comando1.CommandText = SqlStr
                Comando1.Parameters.Clear()
                Comando1.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                DRA = Comando1.ExecuteReader
                Dim Item As ListItem
                Dim Puntos As String


                While DRA.Read
                    Puntos = ""
                    ' Nivel dots are placed before the description to show nesting. For example,
                    ' Nivel 2 and "Altas" display as "..Altas". A Nivel of 0 or less adds no dots.
                    For i = 1 To DRA("Nivel")
                        Puntos = Puntos + "."
                    Next
                    Puntos = Puntos + DRA("Descripcion")
                    Item = New ListItem(Puntos, DRA("Opcion"))
                    OpcionesAut.Items.Add(Item)
                End While
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=172&ref=Opciones Autorizadas del Usuario Modificado&error=" & Err.Description & "&sql=" & SqlStr)
            Finally
                DRA.Close()
            End Try
            '---------------------------------FIN LISTAS-------------------------


            '-----------------------------------LISTA GRANDE--------------------
            Try
                ' The available list holds the options the editing user holds and the edited user
                ' lacks. An editor can therefore only offer options they have themselves.
                SqlStr = "Select * " & _
                    "From TOpciones " & _
                    "Where Opcion not in (Select Opcion From TOpcionesAut Where NumUsuario = @NumUsuario) and Opcion in (Select Opcion From TOpcionesAut Where NumUsuario = @NumUsuarioMaster)"

                Comando1.CommandText = SqlStr
                Comando1.Parameters.Clear()
                Comando1.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando1.Parameters.AddWithValue("@NumUsuarioMaster", CNumUsuarioMaster.Text)
                DRA = Comando1.ExecuteReader
                Dim Item As ListItem
                Dim Puntos As String

                While DRA.Read
                    Puntos = ""
                    For j = 1 To DRA("Nivel")
                        Puntos = Puntos + "."
                    Next
                    Puntos = Puntos + DRA("Descripcion")
                    Item = New ListItem(Puntos, DRA("Opcion"))
                    OpcionesDisp.Items.Add(Item)
                End While
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=172&ref=Opciones Autorizadas del Usuario que esta Modificando&error=" & Err.Description & "&sql=" & SqlStr)
            Finally
                DRA.Close()
            End Try
            '-----------------------------------FIN LISTA GRANDE----------------------
        End If
        Conexion.Close()



    End Sub


    ''' <summary>
    ''' Saves inside one transaction in this order: user row, identifier reassignment, option grants
    ''' and removals, log entry, commit. A failure rolls back and redirects to the error page, so no
    ''' partial change is committed.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Comando As New SqlClient.SqlCommand ' mando al sql server las sentencias que yo quiera
        Dim Conexion As SqlClient.SqlConnection ' hace concexion con base de datos

        Dim Fechas1 As String
        Dim DRIdentificadorAnt As String
        Dim DRcaracteres As Integer

        Dim DRNumUsu As String
        Dim DRParametros As String = ""

        Dim DRAutorizadas As Array
        Dim DRAutorizadasAnt As String

        Dim SqlStr As String
        Dim DRA As SqlClient.SqlDataReader  'DataReader    - Para capturar datos

        Dim Cadena As String 'cadena de inicializacion
        Cadena = Application("Conexion")
        ' Rebuilds FechaCadMovs from the two fields shown on the page. With CDias 2 and CHoras
        ' "0507", the result is 28-01-1979 plus 2 days, plus 5 hours (Left 2), plus 7 minutes
        ' (Right 2), which is 30-01-1979 05:07. CHoras is expected to hold hhmm.
        Fechas1 = DateAdd(DateInterval.Day, CDbl(CDias.Text), CDate("28-01-1979"))
        Fechas1 = DateAdd(DateInterval.Hour, CDbl(Left(CHoras.Text, 2)), CDate(Fechas1))
        Fechas1 = DateAdd(DateInterval.Minute, CDbl(Right(CHoras.Text, 2)), CDate(Fechas1))
        Fechas1 = FechaHora(Fechas1)

        Dim Transaccion As SqlClient.SqlTransaction

        Try
            Conexion = New SqlClient.SqlConnection(Cadena)
            Conexion.Open()
            Transaccion = Conexion.BeginTransaction
            Comando.Connection = Conexion
            Comando.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' Reads the identifier currently in the database, not the one loaded with the page.
            ' The comparison below then reflects the row as it is now. If the row is gone, the
            ' Catch reports that it was probably deleted.
            SqlStr = "Select " & _
                "Identificador " & _
                "From TUsuarios " & _
                "Where NumUsuario = @NumUsuario"

            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)

            DRA = Comando.ExecuteReader

            DRA.Read()

            DRIdentificadorAnt = DRA("Identificador")

        Catch
            DRA.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & CNumUsuario.Text & "&ref2=Probablemente haya sido Borrado" & "&error=" & Err.Description & "&sql=" & SqlStr)
        End Try

        DRA.Close()
        'nueva consulta
        If DRIdentificadorAnt <> CIdentificador.Text Then
            Try
                ' The new identifier must exist with TLocalizacionId of 1 or less. If there is no
                ' such row, reading its column throws and the Catch redirects with error 359
                ' before anything is updated.
                SqlStr = "Select * From TIdentificadores " & _
                    "Where TLocalizacionId<=1 and Identificador=@Identificador"
                Comando.CommandText = SqlStr
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
                DRA = Comando.ExecuteReader
                DRA.Read()
                SqlStr = DRA("Identificador") 'Se creo esta consulta para servir como sentencia SQL en el mensaje de error
                DRA.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=359&ref=" & CIdentificador.Text & "&error=" & Err.Description & "&sql=" & SqlStr)
            End Try

            Try
                ' Assigns the new identifier to this user and sets its TLocalizacionId to 7.
                Comando.CommandText = "Update TIdentificadores set NumProp = @NumUsuario" & _
                    ", TLocalizacionId = 7 " & _
                    "Where Identificador = @Identificador and Identificador <> '0000000000000000'"
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=373&ref=" & CIdentificador.Text & "&error=" & Err.Description & "&sql=" & SqlStr)
            End Try

            Try
                ' Releases the previous identifier: NumProp goes back to 0 and its location comes
                ' from the CLocalizacion hidden field. The identifier used is the one captured
                ' when the page loaded (CIdentificadorAnt), not the one read above.
                Comando.CommandText = "Update TIdentificadores set NumProp = 0, TLocalizacionId = @Localizacion" & _
                    " Where Identificador = @IdentificadorAnt and Identificador <> '0000000000000000'"
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@Localizacion", CLocalizacion.Value)
                Comando.Parameters.AddWithValue("@IdentificadorAnt", CIdentificadorAnt.Value)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=374&ref=" & CIdentificadorAnt.Value & "&ref2=" & CLocalizacion.Value & "&error=" & Err.Description & "&sql=" & SqlStr)
            End Try

        End If
        ' Set Dateformat dmy runs in the same batch, so SQL Server reads the date string in
        ' @FechaCadMovs as day-month-year.
        SqlStr = "Set Dateformat dmy " & _
            "Update TUsuarios " & _
            "set  Identificador = @Identificador, " & _
            "Nombre = @Nombre, " & _
            "SobreNombre = @SobreNombre, " & _
            "EstadoOper = @EstadoOper" & _
            ", FechaCadMovs = @FechaCadMovs, " & _
            "OpcionesRemoto = @OpcionesRemoto "
        Comando.Parameters.Clear()
        Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
        Comando.Parameters.AddWithValue("@Nombre", CNombre.Text)
        Comando.Parameters.AddWithValue("@SobreNombre", CSobreNombre.Text)
        Comando.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value)
        Comando.Parameters.AddWithValue("@FechaCadMovs", Fechas1)
        Comando.Parameters.AddWithValue("@OpcionesRemoto", COpcionesRemoto.Text)

        ' Clave is added to the UPDATE only when the field is not blank and the encriptar result
        ' differs from CClaveAnt. Otherwise the stored password is left as it is.
        If Not (CClave.Text.Trim = "") And Not (encripta.encriptar(CClave.Text) = CClaveAnt.Text) Then
            SqlStr = SqlStr & _
                    ", Clave = @Clave "
            Comando.Parameters.AddWithValue("@Clave", encripta.encriptar(CClave.Text))
        End If

        ' The WHERE clause is appended last, after the optional Clave assignment, so the SET list
        ' stays well formed in both cases.
        SqlStr = SqlStr & _
            " Where NumUsuario = @NumUsuario"
        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)

        Comando.CommandText = SqlStr

        Try
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=244&ref=" & CNumUsuario.Text & "&error=" & Err.Description & "&sql=" & SqlStr)
        End Try

        DRNumUsu = New String("")
        DRAutorizadasAnt = New String("")

        ' The multi-select posts every selected value, and the request joins them with commas, for
        ' example "3,7,12". When nothing is selected, an empty array stands in so the Length tests
        ' below take the delete-all path.
        If Request("OpcionesAut") <> "" Then
            DRAutorizadas = Split(Request("OpcionesAut"), ",")
        Else
            DRAutorizadas = Array.CreateInstance(GetType(Integer), 0)
        End If

        '-------ASIGNAR NUEVAS OPCIONES AL USUARIO-------------------
        SqlStr = "Select " & _
            "Opcion " & _
            "From TOpcionesAut " & _
            "Where NumUsuario = @NumUsuario"


        Comando.CommandText = SqlStr
        Comando.Parameters.Clear()
        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        DRA = Comando.ExecuteReader

        ' Builds a comma-terminated list of the options currently stored, for example "3,17,".
        Do While DRA.Read
            DRAutorizadasAnt = DRAutorizadasAnt & DRA("Opcion").ToString & ","
        Loop
        DRA.Close()

        If DRAutorizadas.Length <> 0 Then

            For DRcaracteres = 0 To DRAutorizadas.Length - 1

                ' Both strings are wrapped in commas so that only whole values match. With
                ' ",3,17," a search for ",7," finds nothing, so 7 is inserted. A search for ",17,"
                ' finds a match, so 17 is skipped.
                If InStr("," & DRAutorizadasAnt, "," & DRAutorizadas.GetValue(DRcaracteres).ToString & ",") = 0 Then
                    Try
                        ' The INSERT copies the row from the editing user's own grants. An option
                        ' the editor does not hold therefore inserts nothing and raises no error.
                        Comando.CommandText = "Insert Into TOpcionesAut " & _
                            "Select @NumUsuario, Opcion From TOpcionesAut " & _
                            "Where NumUsuario = @NumUsuarioMaster and Opcion = @Opcion"
                        Comando.Parameters.Clear()
                        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                        Comando.Parameters.AddWithValue("@NumUsuarioMaster", CNumUsuarioMaster.Text)
                        Comando.Parameters.AddWithValue("@Opcion", DRAutorizadas.GetValue(DRcaracteres).ToString)
                        Comando.ExecuteNonQuery()
                    Catch
                        Transaccion.Rollback()
                        Response.Redirect(Application("PaginaError") & "?back=-1&err=11900" & "&ref=" & DRAutorizadas.GetValue(DRcaracteres).ToString & "&error=" & Err.Description & "&sql=" & SqlStr)
                    End Try
                End If
                If DRNumUsu <> "" Then
                    DRNumUsu = DRNumUsu & ","
                End If
                DRNumUsu = DRNumUsu & DRAutorizadas.GetValue(DRcaracteres).ToString
                If DRParametros <> "" Then
                    DRParametros = DRParametros & ","
                End If
                ' Builds one parameter name for each posted option, for example "@Op0,@Op1,@Op2".
                ' These names go into the NOT IN list below, so the option values themselves are
                ' never placed into the SQL text.
                DRParametros = DRParametros & "@Op" & DRcaracteres

            Next
        End If

        '------------BORRAR OPCIONES NO AUTORIZADAS--------------------
        If DRAutorizadas.Length = 0 Then
            Try
                Comando.CommandText = "Delete TOpcionesAut Where NumUsuario = @NumUsuario"
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=211&ref=11&error=" & Err.Description & "&sql=" & SqlStr)
            End Try
        Else


            Try
                Comando.CommandText = "Delete TOpcionesAut " & _
                    "Where Opcion Not In (" & DRParametros & ") and NumUsuario = @NumUsuario"
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                ' Binds each @OpN name to the value at the same index, matching the names built in
                ' the loop above.
                For DRcaracteres = 0 To DRAutorizadas.Length - 1
                    Comando.Parameters.AddWithValue("@Op" & DRcaracteres, DRAutorizadas.GetValue(DRcaracteres).ToString)
                Next
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=211&ref=" & DRNumUsu.ToString & "&error=" & Err.Description & "&sql=" & SqlStr)
            End Try
        End If

        DRA.Close()
        '--------------------------------------------------------------
        Try
            ' Writes a log row with the editor, the edited user and the name. The name is cut to
            ' 42 characters by Left.
            SqlStr = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values (" & _
                "@NumUsuarioMaster,@NumUsuario,@Descripcion)"
            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumUsuarioMaster", CNumUsuarioMaster.Text)
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Comando.Parameters.AddWithValue("@Descripcion", "Modif de Usuario: " & Left(CNombre.Text, 42))
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Modificar Usuario: " & CNombre.Text & "&error=" & Err.Description & "&sql=" & SqlStr)
        End Try

        Try
            ' Nothing above becomes permanent until this commit. The Finally block closes the
            ' connection whether the commit succeeds or fails.
            Transaccion.Commit()

        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=149&error=" & Err.Description & "&sql=" & SqlStr)
            Return
        Finally
            Conexion.Close()
        End Try
        ' These session messages and the redirect run only after a successful commit. The list
        ' page receives the same idenvalidar and the edited NumUsuario.
        Session("mensaje1") = "Modificacion de Usuario"
        Session("mensaje2") = "Nombre: " & CNombre.Text
        Session("mensaje3") = "Nombre Corto: " & CSobreNombre.Text

        Response.Redirect("/centro/usuarios/listar_usuarios.aspx?opcion=42&idenvalidar=" & idenvalidar.Value & "&NumUsuario=" & CNumUsuario.Text)

    End Sub

    ''' <summary>
    ''' Replaces the identifier field with the value returned by ObtenerIdentificador in mode 2.
    ''' Nothing is saved here; BtnAceptar later detects the change and reassigns the identifier.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CIdentificador.Text = ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
    End Sub

End Class
