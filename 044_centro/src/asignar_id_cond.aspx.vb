Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Class asignar_id_cond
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
    ''' Runs on every request, including postbacks. It refreshes the session values, opens a
    ''' connection and checks permission 32. Only on the first load does it fill the form with one
    ''' conductor of the company given in the query string. The connection is closed on every branch
    ''' that ends the request and again at the end.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL As String
        Dim Conexión As String
        Dim Comando As New SqlCommand
        Dim ConexiónSQL As SqlConnection
        Dim Registros As New DataSet
        Dim Lector As SqlDataReader

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The value returned here is kept in the session and copied into the hidden field
            ' idenvalidar. The redirects after saving or skipping pass that field back in the
            ' query string.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100" & "&error=" & Err.Description)
        End Try

        ' The connection string comes from application state. If opening fails, the Catch
        ' redirects to the error page with the database and server names from application state.
        Conexión = Application("Conexion")
        Try
            ConexiónSQL = New SqlConnection(Conexión)
            ConexiónSQL.Open()
            Comando.Connection = ConexiónSQL
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim ClsSelvoto As New ClassSelvoto

        '32 = Asignar ID Conductores/Vehiculos
        Select Case ClsSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
            Case 0
                ConexiónSQL.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Asignar ID a Conductores y Vehiculos"
                Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                ConexiónSQL.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                Me.LUsuario.Text = ClsSelvoto.SobreNombre
                ' This hidden user number is posted back and later becomes @NumUsuario in the log
                ' entry written by BtnGuardar_Click.
                Me.CNumUsuario.Text = ClsSelvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                ConexiónSQL.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Loading only on the first request keeps a postback from overwriting what the user typed
        ' or read into CIdentificador.
        If Not Me.Page.IsPostBack Then
            CNumEmpresa.Text = Request("NumEmpresa")
            Try
                ' Picks the alphabetically first conductor of the company that has EstadoOper = 1
                ' and still holds the fixed Identificador in the Where clause. Saving a new
                ' Identificador or skipping removes that row from the match. For example, with
                ' pending conductors A and B, saving A and reloading shows B.
                SQL = "Select" & vbTab & "Top 1 NumConductor, Identificador, IdentificadorAnt, " & _
                                    "TConductores.Nombre, SobreNombre, EstadoOper = TTEstadoOper.Descripcion, " & _
                                    "RazonSocial, Siglas, RFC " & _
                        "From TConductores, TEmpresas, TTEstadoOper " & _
                        "Where TConductores.NumEmpresa = TEmpresas.NumEmpresa and " & _
                                    "TConductores.EstadoOper = TTEstadoOper.EstadoOper and  " & _
                                    "TConductores.NumEmpresa = @NumEmpresa and " & _
                                    "Identificador = '0000000000000000' and " & _
                                    "TConductores.EstadoOper = 1 " & _
                        "Order by TConductores.Nombre "
                Comando.CommandText = SQL
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Lector = Comando.ExecuteReader

                ' When no conductor matches, Read returns False and reading the first column
                ' throws. The Catch then returns to the company list, which is how the cycle ends.
                Lector.Read()
                CNumConductor.Text = Lector("NumConductor")
                CIdentificador.Text = Trim(Lector("Identificador"))
                ' The hidden field gets the current Identificador column, not IdentificadorAnt.
                ' The label below shows the IdentificadorAnt column.
                CIdentificadorAnt.Value = Trim(Lector("Identificador"))
                LNombre.Text = Trim(Lector("Nombre"))
                LSobreNombre.Text = Trim(Lector("SobreNombre"))
                LEstadoOper.Text = Trim(Lector("EstadoOper"))
                LIdentificadorAnt.Text = Trim(Lector("IdentificadorAnt"))
                ' The extra label is shown only when the conductor has a non-blank
                ' IdentificadorAnt.
                If LIdentificadorAnt.Text <> "" Then
                    LIdentificador.Visible = True
                End If
                LRazonSocial.Text = Lector("RazonSocial")
                LSiglas.Text = Lector("Siglas")
                LRFC.Text = Lector("RFC")
                Lector.Close()
            Catch
                If Not Lector Is Nothing Then Lector.Close()
                ConexiónSQL.Close()
                Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx")

            End Try


        End If

        ConexiónSQL.Close()
    End Sub

    ''' <summary>
    ''' Fills the Identificador box with the value returned in mode 2. It does not write anything.
    ''' BtnGuardar_Click stores the value.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            Me.CIdentificador.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100" & "&error=" & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Runs every write inside one transaction on a single command. Each step that fails rolls
    ''' back, closes the connection and redirects with its own err code, so nothing is saved
    ''' partially. On success it commits and reloads the page for the next conductor.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim SQL As String
        Dim Conexión As String
        Dim Comando As New SqlCommand
        Dim ConexiónSQL As SqlConnection
        Dim Lector As SqlDataReader
        Dim Transacción As SqlTransaction
        Dim IdentificadorBD As String

        Conexión = Application("Conexion")
        Try
            ConexiónSQL = New SqlConnection(Conexión)
            ConexiónSQL.Open()
            Transacción = ConexiónSQL.BeginTransaction
            Comando.Connection = ConexiónSQL
            Comando.Transaction = Transacción
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        ' All six parameters are added once and reused. Each statement below references only the
        ' ones it needs.
        Comando.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
        Comando.Parameters.AddWithValue("@IdentificadorAnt", CIdentificadorAnt.Value)
        Comando.Parameters.AddWithValue("@Localizacion", CLocalizacion.Value)

        Try
            ' Rereads the stored Identificador instead of trusting the hidden field. The
            ' comparison and the release of the old value then use what the database holds at save
            ' time.
            SQL = "Select Identificador From TConductores Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            Comando.CommandText = SQL
            Lector = Comando.ExecuteReader
            Lector.Read()
            IdentificadorBD = Lector("Identificador")
        Catch
            Lector.Close()
            Transacción.Rollback()
            ConexiónSQL.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=161&ref=" & CNumConductor.Text & "&ref2=Probablemente haya sido Borrado" & "&error=" & Err.Description & "&sql=" & SQL)
        End Try
        Lector.Close()

        ' The TIdentificadores changes run only when the value actually changes. When it is
        ' unchanged, only the conductor update and the log entry run.
        If IdentificadorBD <> CIdentificador.Text Then

            'VALIDAR IDENTIFICADOR
            Try
                ' Validates the new value. If no TIdentificadores row has this Identificador with
                ' TLocalizacionId <= 1, reading the column throws and the Catch rolls back. The
                ' value read is stored in SQL only to force that read, so later error URLs carry
                ' it in the sql argument.
                SQL = "Select * From TIdentificadores Where TLocalizacionId<=1 and Identificador=@Identificador"
                Comando.CommandText = SQL
                Lector = Comando.ExecuteReader
                Lector.Read()
                SQL = Lector("Identificador")
                Lector.Close()
            Catch
                Lector.Close()
                Transacción.Rollback()
                ConexiónSQL.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=359&ref=" & CIdentificador.Text & "&error=" & Err.Description & "&sql=" & SQL)
            End Try

            Try
                ' Binds the new Identificador to the conductor with location 5. The Where clause
                ' excludes the fixed zero value, so that value is never bound.
                Comando.CommandText = "Update TIdentificadores set NumProp = @NumConductor, TLocalizacionId = 5 " & _
                                        "Where Identificador = @Identificador and Identificador <> '0000000000000000'"
                Comando.ExecuteNonQuery()
            Catch
                Transacción.Rollback()
                ConexiónSQL.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=371&ref=" & CIdentificador.Text & "&error=" & Err.Description & "&sql=" & SQL)
            End Try

            Try
                ' Replaces the posted previous value with the one read from the database. The old
                ' Identificador is released with NumProp 0 and the location from the hidden
                ' CLocalizacion field.
                Comando.Parameters("@IdentificadorAnt").Value = IdentificadorBD
                Comando.CommandText = "Update TIdentificadores set NumProp = 0, TLocalizacionId = @Localizacion " & _
                                        "Where Identificador = @IdentificadorAnt and Identificador <> '0000000000000000'"
                Comando.ExecuteNonQuery()
            Catch
                Transacción.Rollback()
                ConexiónSQL.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=374&ref=" & CIdentificadorAnt.Value & "&ref2=" & CLocalizacion.Value & "&error=" & Err.Description & "&sql=" & SQL)
            End Try
        End If

        Try
            ' The update matches on NumConductor alone, without NumEmpresa.
            SQL = "Set DateFormat dmy " & _
                    "Update TConductores set  " & _
                        "Identificador = @Identificador " & _
                    " Where NumConductor = @NumConductor"

            Comando.CommandText = SQL

            Comando.ExecuteNonQuery()
        Catch
            Transacción.Rollback()
            ConexiónSQL.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=242&ref=" & CNumConductor.Text & "&error=" & Err.Description & "&sql=" & SQL)
        End Try

        Try
            ' The log description is the text 'Asignacion ID' followed directly by the new
            ' Identificador, for example 'Asignacion ID' + '123' gives 'Asignacion ID123'.
            SQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) Values (" & _
                    "@NumUsuario,@NumEmpresa,@NumConductor,'Asignacion ID' + @Identificador)"
            Comando.CommandText = SQL
            Comando.ExecuteNonQuery()
        Catch
            Transacción.Rollback()
            ConexiónSQL.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=error=" & Err.Description & "&sql=" & SQL)
        End Try

        Try
            ' Commit makes all the previous statements permanent together. The Finally closes the
            ' connection whether the commit succeeds or fails.
            Transacción.Commit()
        Catch
            Transacción.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=147&error=" & Err.Description & "&sql=" & SQL)
        Finally
            ConexiónSQL.Close()
        End Try

        ' Reloads this page with the same company and idenvalidar. Page_Load then shows the next
        ' conductor that still matches.
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_cond.aspx?opcion=32&idenvalidar=" & Me.idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text)

    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        ' Leaves without saving and goes back to the company list.
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx")

    End Sub

    ''' <summary>
    ''' Skips the current conductor without assigning an Identificador. No transaction is used
    ''' because there is only one statement.
    ''' </summary>
    Private Sub BtnOmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOmitir.Click
        Dim SQL As String
        Dim Conexión As String
        Dim Comando As New SqlCommand
        Dim ConexiónSQL As SqlConnection


        Conexión = Application("Conexion")
        Try
            ConexiónSQL = New SqlConnection(Conexión)
            ConexiónSQL.Open()
            Comando.Connection = ConexiónSQL
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        Try
            ' Setting EstadoOper to 0 takes the conductor out of the EstadoOper = 1 filter in
            ' Page_Load, so the reload below shows the next one. Like the conductor update in
            ' BtnGuardar_Click, it matches on NumConductor only.
            SQL = "Update TConductores Set EstadoOper = 0 Where NumConductor = @NumConductor"
            Comando.CommandText = SQL
            Comando.Parameters.AddWithValue("@NumConductor", Me.CNumConductor.Text)
            Comando.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=242&ref=" & Me.CNumConductor.Text & "&error=" & Err.Description & "&sql=" & SQL)
        Finally
            ConexiónSQL.Close()
        End Try
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_cond.aspx?opcion=32&idenvalidar=" & Me.idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text)
    End Sub
End Class
