Imports System.Data.SqlClient
''' <summary>
''' Web Forms page that lists users matching a search term in the DatosUsuario grid. The "opcion"
''' request value selects what the operator can do with a chosen row: delete (41), view (44), edit
''' (42) or suspend/activate (43).
''' </summary>
Public Class listar_usuarios
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Runs on Init, before Page_Load, so the designer setup is finished before any load logic uses
    ''' the controls.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Validates the session identifier, checks permissions for the requested opcion, then either
    ''' binds the grid on first load or, on a confirmed postback, runs the pending delete or mode
    ''' change.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Se agrego para validar identificador
        Try
            ' The identifier is kept both in Session and in the hidden idenvalidar field so that
            ' later postbacks and redirects to the other user pages can carry it; any exception
            ' here sends the user to the error page with err=1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)

            idenvalidar.Value = Session("idenvalidar")

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim Sql As String
        Dim Permisos As New ClassSelvoto

        ' Se determina si el usuario puede trabajar con permisos de supervisor-----------------
        Select Case Permisos.Permiso(Application("Conexion"), Session("idenvalidar"), Request("opcion"))

            ' Permission result 0 (error, per the original comment) sends the user to the error
            ' page, with the database and server names from Application added to the query string.
            Case 0
                'Error // Regresa Null // ó 0 Login:Pass Error
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)

            ' For -1, mensaje1 to mensaje3 are placed in Session for selvoto.asp to show. An
            ' opcion outside 41-44 sets only mensaje1 and does not redirect, so the page keeps
            ' loading.
            Case -1
                'Falto de Permiso
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Select Case Request("opcion")
                    Case 41
                        Session("mensaje2") = "Privilegio Denegado: Baja Usuario"
                        Session("mensaje3") = "Opcion: Eliminar Usuario"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 44
                        Session("mensaje2") = "Privilegio Denegado: Consulta Usuario"
                        Session("mensaje3") = "Opcion: Consultar Usuario"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 42
                        Session("mensaje2") = "Privilegio Denegado: Modificar Usuario"
                        Session("mensaje3") = "Opcion: Editar Usuario"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 43
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Usuario"
                        Session("mensaje3") = "Opcion: Suspender Usuario"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select

            ' CNumUsuarioMaster keeps the operator's own number; BajaUsuario and CambiaModo later
            ' log it as @NumUsuarioMaster. hdnOperacion is set only for 41 ("B") and 43 ("O"), and
            ' these values gate the postback branch below.
            Case 1
                LUsuario.Text = Permisos.SobreNombre
                CNumUsuarioMaster.Text = Permisos.NumUsuario
                Select Case Request("opcion")
                    Case 41
                        Titulo.Text = "Baja de Usuarios"
                        hdnOperacion.Value = "B"
                    Case 44
                        Titulo.Text = "Consulta de Usuarios"
                    Case 42
                        Titulo.Text = "Modificacion de Usuarios"
                    Case 43
                        Titulo.Text = "Suspender o Activar Usuarios"
                        hdnOperacion.Value = "O"
                End Select

            ' Result 2 means the operator is suspended; the three messages are shown by
            ' selvoto.asp.
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' Fin de permisos de Supervisor -------------------------------------

        If Not (Page.IsPostBack) Then
            ' Skips rows named 'BORRADO.' and rows with NumUsuario of 0 or less, and matches the
            ' term as a substring of any of three columns. For example, a term of "ana" becomes
            ' the pattern '%ana%'.
            Sql = "Select NumUsuario, Identificador, EstadoOper, SobreNombre, Nombre " & _
            " From TUsuarios " & _
            "Where Nombre <> 'BORRADO.' and (Identificador Like '%' + @Busqueda + '%' or SobreNombre like '%' + @Busqueda + '%' or Nombre like '%' + @Busqueda + '%') and NumUsuario > 0 " & _
            "Order by Nombre"
            ' The query is kept in Session("Sql") so that paging and the rebinds after delete or
            ' mode change reuse it.
            Session("Sql") = Sql
            DoDataBind(Sql)
            ' Restores the last search term so the textbox agrees with the rows that DoDataBind
            ' filtered through Session("CBusqueda2").
            If Session("CBusqueda2") <> "" Then
                CBusqueda2.Text = Session("CBusqueda2")
            End If
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarUsuario');")
        Else

            ' hid_f is the field named in the Mensaje.confirm calls from DatosUsuario_EditCommand;
            ' the pending operation runs only when it posts back as "1".
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")

                ' Both the hidden operation code and opcion must match, so a postback made under
                ' another option cannot trigger a delete or a state change.
                If hdnOperacion.Value = "B" AndAlso Request("opcion") = 41 Then
                    BajaUsuario()
                ElseIf (hdnOperacion.Value = "O" AndAlso Request("opcion") = 43) Then
                    CambiaModo()
                End If
            End If

        End If
        ' BajaUsuario and CambiaModo set Avance to "1", and the grid's client onclick resets it to
        ' 0, so focus returns to the search box only after an operation.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda2", Page)
        End If
    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)

        Dim conex As String = Application("Conexion")
        Dim Conn As SqlConnection
        Dim da As SqlDataAdapter
        Dim ds As DataSet

        Try
            Conn = New SqlConnection(conex)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            da = New SqlDataAdapter(Sql, Conn)
            ' Concatenating "" turns a missing session value into a string before it is passed as
            ' the parameter.
            da.SelectCommand.Parameters.AddWithValue("@Busqueda", Session("CBusqueda2") & "")
            ds = New DataSet()

            da.Fill(ds, "TUsuarios")

            DatosUsuario.DataSource = ds.Tables("TUsuarios").DefaultView
            DatosUsuario.DataBind()

            ' Items holds only the rows of the page being displayed. The cell indexes depend on
            ' the grid's column layout: cell 4 carries the row's command, and cell 5 is passed to
            ' cambio_identificador together with the CLocalizacion field.
            Dim i As Integer = 0
            While i <= DatosUsuario.Items.Count - 1
                If Request("opcion") = 41 Then
                    DatosUsuario.Items(i).Cells(4).Attributes("onclick") = "document.forma.Avance.value=0;cambio_identificador('','" + DatosUsuario.Items(i).Cells(5).Text + "',document.forma.CLocalizacion);"
                End If
                If Request("opcion") = 43 Then
                    DatosUsuario.Items(i).Cells(4).Attributes("onclick") = "document.forma.Avance.value=0"
                End If

                ' Cell 1 holds the state value that CambiaModo writes (0 on suspend), so suspended
                ' users are shown in white on red.
                If DatosUsuario.Items(i).Cells(1).Text = "0" Then
                    DatosUsuario.Items(i).BackColor = System.Drawing.Color.Red
                    DatosUsuario.Items(i).ForeColor = System.Drawing.Color.White
                End If

                i = i + 1
            End While

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            Conn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' The page index must be set before rebinding from the saved query, or the grid would redraw
    ''' the old page.
    ''' </summary>
    Private Sub DatosUsuario_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosUsuario.PageIndexChanged
        DatosUsuario.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    ''' <summary>
    ''' Cell 0 holds the user number, and rows pass only when its text compares greater than "0" as
    ''' a string. For 41 and 43 this handler only asks for confirmation and remembers the user in
    ''' CNumUsuario; the work happens on the next postback, in Page_Load.
    ''' </summary>
    Private Sub DatosUsuario_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosUsuario.EditCommand
        If e.Item.Cells(0).Text > "0" Then
            CNumUsuario.Text = e.Item.Cells(0).Text

            Select Case Request("opcion")
                Case 41
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de él. Esta seguro que desea eliminarlo ?", "hid_f")
                Case 44
                    Response.Redirect("/centro/usuarios/consulta_usuario.aspx?NumUsuario=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value.ToString)
                Case 42
                    Response.Redirect("/centro/usuarios/modifica_usuario.aspx?NumUsuario=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value.ToString)
                Case 43
                    CNombre.Text = e.Item.Cells(3).Text
                    ' A state of 1 means the user is active, so the offer is to suspend. The
                    ' choice is stored in Session("hdnEstadoOper"), where CambiaModo reads it.
                    If e.Item.Cells(1).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    End If
            End Select
        End If
    End Sub
    Private Sub BtnBuscarUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarUsuario.Click
        BuscarUsuario()
    End Sub

    ''' <summary>
    ''' Fills the search box with the value that Identificador returns for mode 2, then runs the
    ''' normal search with it.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=0&err=1100&error=" + Err.Description)
        End Try
        BuscarUsuario()
    End Sub
    Protected Sub BuscarUsuario()
        Dim sql As String
        Session("CBusqueda2") = CBusqueda2.Text

        sql = "Select NumUsuario, Identificador, EstadoOper, SobreNombre, Nombre " & _
            "From TUsuarios Where Nombre <> 'BORRADO.' and (Identificador like '%' + @Busqueda + '%' or SobreNombre Like '%' + @Busqueda + '%' or Nombre Like '%' + @Busqueda + '%') and NumUsuario > 0 " & _
            "Order by Nombre"
        Session("Sql") = sql
        DatosUsuario.CurrentPageIndex = 0
        DoDataBind(sql)
    End Sub

    Protected Sub BajaUsuario()


        Dim aLista As String
        Dim cmd As New SqlCommand()
        Dim dr As SqlDataReader
        Dim dsConn As SqlConnection
        Dim myTrans As SqlTransaction
        Dim conex As String = Application("Conexion")

        Try
            dsConn = New SqlConnection(conex)
            dsConn.Open()
            myTrans = dsConn.BeginTransaction("BajaUsuario")
            cmd.Connection = dsConn
            cmd.Transaction = myTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Dim xSql As String
        Dim xSqlM As String

        Try
            xSql = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @NumUsuario"
            ' CInt throws if CNumUsuario is not numeric; the catch rolls back and redirects.
            cmd.Parameters.AddWithValue("@NumUsuario", CInt(CNumUsuario.Text.ToString()))

            cmd.CommandText = xSql
            dr = cmd.ExecuteReader()

            ' Only the first row is read. Nombre is kept for the log text, and "Baja de Usuario: "
            ' (17 characters) plus at most 43 characters gives a description of up to 60.
            dr.Read()
            aLista = dr("Nombre")
            xSqlM = dr("SobreNombre")

            ' The reader must be closed before the same connection can run the delete.
            dr.Close()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?err=164&ref=" + CNumUsuario.Text.ToString() + "&error=" + Err.Description + "&sql=" + xSql)
        End Try

        Try
            xSql = "Delete From TUsuarios Where NumUsuario = @NumUsuario"

            cmd.CommandText = xSql
            cmd.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=201&ref=" + CNumUsuario.Text.ToString() + "&error=" + Err.Description + "&sql=" + xSql)
        End Try

        Try
            xSql = "Update TIdentificadores set TLocalizacionId = 0, NumProp = 0 Where NumProp = @NumUsuario and TLocalizacionId = 7"

            cmd.CommandText = xSql
            cmd.ExecuteNonQuery()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=374&ref2=" + CLocalizacion.Value + "&error=" + Err.Description + "&sql=" + xSql)

        End Try
        Try
            xSql = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values " & _
                   "(@NumUsuarioMaster, @NumUsuario, @Descripcion)"
            ' These parameters are added to the collection that already holds @NumUsuario, which
            ' fills the NumUsu column, so the insert names the operator and the deleted user.
            cmd.Parameters.AddWithValue("@NumUsuarioMaster", CInt(CNumUsuarioMaster.Text))
            cmd.Parameters.AddWithValue("@Descripcion", "Baja de Usuario: " & Left(aLista, 43))

            cmd.CommandText = xSql
            cmd.ExecuteNonQuery()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=Baja de Usuario: " + aLista + "&error=" + Err.Description + "&sql=" + xSql)
        End Try
        Try
            myTrans.Commit()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=224&ref=" + CNumUsuario.Text.ToString() + "&error=" + Err.Description + "&sql=" + xSql)
        Finally
            ' The connection closes and the grid rebinds whether the commit succeeded or not.
            dsConn.Close()
            DoDataBind(Session("sql"))
        End Try

        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Session("hdnEstadoOper") picks the target state (0 to suspend, 1 to activate), the log text,
    ''' the error code and the message. The update and the log insert then run in one transaction on
    ''' a shared command.
    ''' </summary>
    Protected Sub CambiaModo()
        Dim aError As Integer
        Dim aMensaje As String
        Dim SqlUpdate As String
        Dim sqlBit As String
        Dim cmd As New SqlCommand()
        Dim dsConn As SqlConnection
        Dim myTrans As SqlTransaction
        Dim conex As String = Application("Conexion")

        Try
            dsConn = New SqlConnection(conex)
            dsConn.Open()
            myTrans = dsConn.BeginTransaction("suspenderUsuario")
            cmd.Connection = dsConn
            cmd.Transaction = myTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Select Case Session("hdnEstadoOper").ToString()
            Case "suspender"
                SqlUpdate = "Update TUsuarios Set EstadoOper = 0 Where NumUsuario = @NumUsuario"
                sqlBit = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values " & _
                "(@NumUsuarioMaster, @NumUsuario, @Descripcion)"
                cmd.Parameters.AddWithValue("@Descripcion", "Susp de Usuario: " & Left(CNombre.Text, 43))
                ' aError is reported when the update fails, and aError + 2 when the commit fails:
                ' 286 and 288 for suspend, 287 and 289 for activate. Both log texts have a
                ' 17-character prefix, so they stay within 60 characters.
                aError = 286
                aMensaje = "Usuario Suspendido"
            Case "activar"
                SqlUpdate = "Update TUsuarios Set EstadoOper = 1 Where NumUsuario = @NumUsuario"
                sqlBit = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values " & _
                "(@NumUsuarioMaster, @NumUsuario, @Descripcion)"
                cmd.Parameters.AddWithValue("@Descripcion", "Activar Usuario: " & Left(CNombre.Text, 43))
                aError = 287
                aMensaje = "Usuario Activado"
        End Select
        Try
            ' Parameters accumulate on the shared command, so the later log insert also sees
            ' @NumUsuario and @Descripcion.
            cmd.Parameters.AddWithValue("@NumUsuario", CInt(CNumUsuario.Text))
            cmd.CommandText = SqlUpdate
            cmd.ExecuteNonQuery()
            ' The alert is queued as soon as the update executes, before the log insert and the
            ' commit.
            Mensaje.alert(aMensaje)
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + aError.ToString() + "&ref=" + CNumUsuario.Text + "&error=" + Err.Description + "&sql=" + SqlUpdate)
        End Try
        Try
            cmd.Parameters.AddWithValue("@NumUsuarioMaster", CInt(CNumUsuarioMaster.Text))
            cmd.CommandText = sqlBit
            cmd.ExecuteNonQuery()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Suspender o Activar de Usuario: " + CNombre.Text + "&error=" + Err.Description.ToString + "&sql=" + sqlBit)
        End Try

        Try
            myTrans.Commit()

        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + (aError + 2).ToString() + "&ref=" + Err.Description.ToString)
        Finally
            dsConn.Close()
            ' Rebinding from the saved query shows the new state, with the red marking, without
            ' repeating the search.
            DoDataBind(Session("Sql"))
        End Try

        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Opens the page for creating a user and passes along the current identifier.
    ''' </summary>
    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        Response.Redirect("/centro/usuarios/alta_usuario.aspx?idenvalidar=" + idenvalidar.Value)
    End Sub
End Class
