Option Explicit On

Imports System.Data.SqlClient

Partial Class asignar_id_vehi
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada.
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Page_Load runs on every request, postbacks included. It refreshes the session's validation
    ''' value, checks permission code 32 for that value, and only on the first request loads the
    ''' next vehicle of the company that still needs an identifier. The connection it opens is
    ''' closed before each redirect and again at the end.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Mode 1 is used here, while BtnLeer uses mode 2. The previous session value and the
            ' posted idenvalidar2 go in, and the result replaces the session value.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The value is copied into the idenvalidar hidden field so that the redirects after
            ' saving or skipping can pass it back in the query string.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim Conexion As String
        Dim Cmd As New SqlCommand
        Dim Cn As SqlConnection
        Dim DS As New DataSet
        Dim Sql As String
        Dim dr As SqlDataReader
        Conexion = Application("Conexion")
        ' If the connection cannot be opened, the request ends at the error page, with the
        ' database and server names from application state added to the query string.
        Try
            Cn = New SqlConnection(Conexion)
            Cn.Open()
            Cmd.Connection = Cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        Dim objSelvoto As New ClassSelvoto
        ' Permiso returns a status code. 1 lets the page continue and shows the user's nickname
        ' and number. -1 and 2 put three messages in the session for selvoto.asp to display. 0
        ' sends the user to the error page.
        Select Case objSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
            Case 0
                If Cn IsNot Nothing Then Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Asignar ID a Conductores y Vehiculos"
                Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                If Cn IsNot Nothing Then Cn.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = objSelvoto.SobreNombre
                ' CNumUsuario keeps the user number so BtnGuardar can write it into the TBitacora
                ' log row.
                CNumUsuario.Text = objSelvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                If Cn IsNot Nothing Then Cn.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' The vehicle is picked only on the first request, so the fields filled here survive
        ' postbacks through view state. The button handlers then read them back.
        If Not Page.IsPostBack Then
            ' NumEmpresa comes from the query string. The redirects after saving or skipping
            ' supply it again, so the same company stays selected.
            CNumEmpresa.Text = Request("NumEmpresa")
            Try
                ' The query takes one vehicle of the company that is in operating state 1 and
                ' still has the literal identifier value compared here, taking the first by
                ' description. Skipped vehicles drop to state 0, so each reload moves on to a
                ' different vehicle.
                Sql = "Select	Top 1 NumVehiculo, Identificador, IdentificadorAnt, TVehiculos.Descripcion, Placas, EstadoOper = TTEstadoOper.Descripcion, RazonSocial, Siglas, RFC From TVehiculos, TEmpresas, TTEstadoOper Where TVehiculos.NumEmpresa = TEmpresas.NumEmpresa and TVehiculos.EstadoOper = TTEstadoOper.EstadoOper and  TVehiculos.NumEmpresa = @NumEmpresa and Identificador = '0000000000000000' and TVehiculos.EstadoOper = 1 Order by TVehiculos.Descripcion "
                Cmd.CommandText = Sql
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                dr = Cmd.ExecuteReader()
                ' When no vehicle matches, Read returns False and the field reads below throw. The
                ' Catch then sends the user back to the company list, which is how the page leaves
                ' once the company has no vehicles left.
                dr.Read()
                CNumVehiculo.Text = dr("NumVehiculo")
                CIdentificador.Text = Trim(dr("Identificador"))
                ' The identifier as loaded is kept in a hidden field. BtnGuardar compares it with
                ' the edited text box and uses it to release the old identifier after a change.
                CIdentificadorAnt.Value = Trim(dr("Identificador"))
                LDescripcion.Text = Trim(dr("Descripcion"))
                LPlacas.Text = Trim(dr("Placas"))
                LEstadoOper.Text = Trim(dr("EstadoOper"))
                LIdentificadorAnt.Text = Trim(dr("IdentificadorAnt"))
                ' The label for the previous identifier is shown only when the vehicle has a
                ' non-empty IdentificadorAnt.
                If LIdentificadorAnt.Text <> "" Then LIdentificador.Visible = True
                LRazonSocial.Text = dr("RazonSocial")
                LSiglas.Text = dr("Siglas")
                LRFC.Text = dr("RFC")
                dr.Close()
            Catch
                If dr IsNot Nothing Then dr.Close()
                If Cn IsNot Nothing Then Cn.Close()
                Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx")
            End Try
        End If
        If Cn IsNot Nothing Then Cn.Close()
    End Sub
    ''' <summary>
    ''' BtnLeer fills the text box with an identifier obtained in mode 2. Nothing is saved until
    ''' BtnGuardar runs.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CIdentificador.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' BtnGuardar runs every write in one transaction on one command. Each failing step rolls back,
    ''' closes the connection and redirects with its own err code, so the vehicle, identifier and
    ''' log changes are applied together or not at all.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim Conexion As String
        Dim Cmd As New SqlCommand
        Dim Cn As SqlConnection
        Dim Sql As String
        Dim dr As SqlDataReader
        Dim trans As SqlTransaction
        Dim Identificador As String
        Conexion = Application("Conexion")
        Try
            Cn = New SqlConnection(Conexion)
            Cn.Open()
            trans = Cn.BeginTransaction()
            Cmd.Connection = Cn
            Cmd.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        ' The vehicle's current identifier is read again from the database, filtered by both
        ' vehicle and company. If the row no longer exists, Read returns False, the field access
        ' throws, and the error page reports code 162.
        Try
            Sql = "Select Identificador From TVehiculos Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
            Cmd.CommandText = Sql
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
            Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            dr = Cmd.ExecuteReader()
            dr.Read()
            Identificador = dr("Identificador")
        Catch
            If dr IsNot Nothing Then dr.Close()
            trans.Rollback()
            Cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=162&ref=" + CNumVehiculo.Text + "&ref2=Probablemente haya sido Borrado&error=" + Err.Description + "&sql=" + Sql)
        End Try
        dr.Close()
        ' The identifier rows are updated only when the identifier has changed. For example, if
        ' the database holds A and the box holds B, B is checked and taken and the loaded value is
        ' released. If both hold A, the flow goes straight to the vehicle update and the log.
        If Identificador <> CIdentificador.Text Then
            Try
                ' The new identifier must exist in TIdentificadores with TLocalizacionId at most
                ' 1. Otherwise Read returns False, the field read throws, and the save stops with
                ' code 359.
                Sql = "Select * From TIdentificadores Where TLocalizacionId<=1 and Identificador=@Identificador"
                Cmd.CommandText = Sql
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
                dr = Cmd.ExecuteReader()
                dr.Read()
                Sql = dr("Identificador")
                dr.Close()
            Catch
                If dr IsNot Nothing Then dr.Close()
                trans.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=359&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + Sql)
            End Try
            Try
                ' The new identifier is bound to the vehicle through NumProp and moved to location
                ' 6. Rows equal to the excluded literal are never changed.
                Cmd.CommandText = "Update TIdentificadores set NumProp = @NumVehiculo, TLocalizacionId = 6 Where Identificador = @Identificador and Identificador <> '0000000000000000'"
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
                Cmd.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
                Cmd.ExecuteNonQuery()
            Catch
                trans.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=371&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + Sql)
            End Try
            Try
                ' The identifier loaded with the page is unbound (NumProp 0) and moved to the
                ' location held in the CLocalizacion hidden field. The same literal is again
                ' excluded.
                Cmd.CommandText = "Update TIdentificadores set NumProp = 0, TLocalizacionId = @Localizacion Where Identificador = @IdentificadorAnt and Identificador <> '0000000000000000'"
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@Localizacion", CLocalizacion.Value)
                Cmd.Parameters.AddWithValue("@IdentificadorAnt", CIdentificadorAnt.Value)
                Cmd.ExecuteNonQuery()
            Catch
                trans.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=374&ref=" + CIdentificadorAnt.Value + "&ref2=" + CLocalizacion.Value + "&error=" + Err.Description + "&sql=" + Sql)
            End Try
        End If
        Try
            ' The vehicle row is updated by NumVehiculo alone. It runs even when the identifier
            ' did not change.
            Sql = "Set DateFormat dmy Update TVehiculos set  Identificador = @Identificador " _
            + " Where NumVehiculo = @NumVehiculo"
            Cmd.CommandText = Sql
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
            Cmd.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
            Cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            Cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=242&ref=" + CNumVehiculo.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try
        Try
            ' A log row is written with the user, company, vehicle and the text "Asignacion ID"
            ' joined directly to the new identifier.
            Sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) Values (@NumUsuario,@NumEmpresa,@NumVehiculo,@Descripcion)"
            Cmd.CommandText = Sql
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Cmd.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
            Cmd.Parameters.AddWithValue("@Descripcion", "Asignacion ID" + CIdentificador.Text)
            Cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            Cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=error=" + Err.Description + "&sql=" + Sql)
        End Try
        Try
            ' The Finally block closes the connection whether Commit succeeds or fails.
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=147&error=" + Err.Description + "&sql=" + Sql)
        Finally
            Cn.Close()
        End Try
        ' The redirect reloads this page for the same company. Page_Load then loads a vehicle that
        ' still matches its query.
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_vehi.aspx?opcion=32&idenvalidar=" + idenvalidar.Value + "&NumEmpresa=" + CNumEmpresa.Text)
    End Sub
    ''' <summary>
    ''' BtnSalir goes back to the company list without saving anything.
    ''' </summary>
    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx")
    End Sub
    ''' <summary>
    ''' BtnOmitir moves the vehicle to operating state 0 with a single update and no transaction.
    ''' Page_Load only picks vehicles in state 1, so after the redirect this vehicle is no longer
    ''' offered and another one is shown.
    ''' </summary>
    Private Sub BtnOmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOmitir.Click
        Dim Conexion As String
        Dim Cmd As New SqlCommand
        Dim Cn As SqlConnection
        Dim Sql As String
        Conexion = Application("Conexion")
        Try
            Cn = New SqlConnection(Conexion)
            Cn.Open()
            Cmd.Connection = Cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        Try
            Sql = "Update TVehiculos Set EstadoOper = 0 Where NumVehiculo = @NumVehiculo"
            Cmd.CommandText = Sql
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
            Cmd.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=242&ref=" + CNumVehiculo.Text + "&error=" + Err.Description + "&sql=" + Sql)
        Finally
            Cn.Close()
        End Try
        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_vehi.aspx?opcion=32&idenvalidar=" + idenvalidar.Value + "&NumEmpresa=" + CNumEmpresa.Text)
    End Sub
End Class
