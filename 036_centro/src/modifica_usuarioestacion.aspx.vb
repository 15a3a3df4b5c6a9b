Imports System.Data.SqlClient
''' <summary>
''' Web Forms page that loads one remote station user, keyed by the NumUsuarioRemoto request value,
''' into editable controls and saves the edits. Page_Load runs on every request: it refreshes the
''' session identifier through Identificador, then checks permission 112 through ClassSelvoto, which
''' also supplies the operator's nickname and number. Only on the first request does it fill the two
''' drop-downs and the user's current values. BtnAceptar_Click updates TUsuariosRemoto and logs a
''' TBitacora row inside one transaction. It then redirects to a listing page chosen by the tipo
''' request value.
''' </summary>
Public Class modifica_usuarioestacion
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' ASP.NET raises Load before control events, so the identifier refresh and permission check
    ''' also guard BtnAceptar_Click on postback.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is rebuilt from the connection string, session ID, previous
            ' identifier and the idenvalidar2 request value. A failure in either call redirects to
            ' the error page with code 1100.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' Copying the identifier into the hidden field sends it back with the next postback.
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'chequeo permiso
        Dim objradec As New ClassSelvoto
        ' Permiso returns 0 for a database failure, -1 when the privilege is missing, 1 when
        ' access is granted and 2 when the user is suspended.
        Select Case objradec.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificar Usuario de Estacion"
                Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                Session("mensaje4") = ""
                ' The four session messages are left for /centro/selvoto.asp, which is opened with
                ' mensaje=1.
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                Me.LUsuario.Text = objradec.SobreNombre
                ' CNumUsuario later becomes the NumUsuario of the log row and the ref value in
                ' error redirects.
                Me.CNumUsuario.Text = objradec.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' On postback the controls keep their posted values, so skipping the reload keeps the
        ' user's edits for BtnAceptar_Click.
        If Not Page.IsPostBack Then
            Dim objcmd As New SqlCommand
            Dim sql As String
            Dim BilletesAdp As SqlDataAdapter
            Dim objds As New DataSet
            Dim objdr As SqlDataReader
            Dim StrCnx As String = Application("Conexion")
            Dim ConexionPuntoVenta As SqlConnection

            'obtengo el Numero de Usuario de la Estacion
            Me.CNumUsuarioRemoto.Text = Request("NumUsuarioRemoto")

            ' Conexion con la base de datos
            Try
                ConexionPuntoVenta = New SqlConnection(StrCnx)
                ConexionPuntoVenta.Open()
                objcmd.Connection = ConexionPuntoVenta
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
            End Try

            ''cargando combo EstadoOper
            Try
                sql = "Select * From TTEstadoOper"
                BilletesAdp = New SqlDataAdapter(sql, ConexionPuntoVenta)
                BilletesAdp.Fill(objds, "TTEstadoOper")
                Me.CEstadoOper.DataSource = objds.Tables("TTEstadoOper").DefaultView
                Me.CEstadoOper.DataBind()
            Catch
                ConexionPuntoVenta.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=22&error=" + Err.Description + "&sql=" + sql)
            End Try

            ''cargando combo NumEs
            Try
                ' Stations numbered zero or below are excluded, and the list is sorted by
                ' abbreviation.
                sql = "Select NumEs, Siglas From TEstaciones Where NumEs > 0 Order By Siglas"
                ' The adapter created for TTEstadoOper is reused with new text on the same open
                ' connection, adding a second table to objds.
                BilletesAdp.SelectCommand.CommandText = sql
                BilletesAdp.Fill(objds, "TEstaciones")
                Me.CNumEs.DataSource = objds.Tables("TEstaciones").DefaultView
                Me.CNumEs.DataBind()
            Catch
            End Try


            Try
                sql = "Select	Nombre, SobreNombre, NumEs, EstadoOper, Reportes, VentasManuales, CodAccesoRem " & _
                "From TUsuariosRemoto " & _
                "Where NumUsuarioRemoto = @NumUsuarioRemoto"


                objcmd.CommandText = sql
                objcmd.Parameters.AddWithValue("@NumUsuarioRemoto", Me.CNumUsuarioRemoto.Text)
                objdr = objcmd.ExecuteReader
                ' If no row matches, Read returns False and the column reads below throw, which
                ' lands in the catch with code 164.
                objdr.Read()

                Me.CNombre.Text = Trim(objdr("Nombre"))
                Me.CSobreNombre.Text = Trim(objdr("SobreNombre"))
                ' When the stored value has no list item, FindByValue gives Nothing and IndexOf
                ' returns -1, which leaves nothing selected.
                Me.CNumEs.SelectedIndex = Me.CNumEs.Items.IndexOf(Me.CNumEs.Items.FindByValue(objdr("NumEs")))
                Me.CEstadoOper.SelectedIndex = Me.CEstadoOper.Items.IndexOf(Me.CEstadoOper.Items.FindByValue(objdr("EstadoOper")))

                Me.CCodAccesoRem.Text = Trim(objdr("CodAccesoRem"))
                ' Item 0 of ChkPermisos maps to Reportes and item 1 to VentasManuales, the same
                ' order BtnAceptar_Click reads back.
                If objdr("Reportes") = 1 Then _
                                        Me.ChkPermisos.Items(0).Selected = True
                If objdr("VentasManuales") = 1 Then _
                                        Me.ChkPermisos.Items(1).Selected = True

                objdr.Close()

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=164&ref=" + Me.CNumUsuario.Text + "&error=" + Err.Description + "&sql=" + sql)
            Finally
                ' Response.Redirect ends the request by throwing, so this Finally still closes the
                ' reader and connection after the catch redirects.
                If Not objdr Is Nothing Then objdr.Close()
                ConexionPuntoVenta.Close()
            End Try
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        'abro conexion con la BD
        Dim objcmd As New SqlCommand
        Dim sql As String
        Dim reportes As String
        Dim ventasmanuales As String
        Dim StrCnx As String = Application("Conexion")
        Dim ConexionPuntoVenta As SqlConnection
        Dim Transaccion As SqlTransaction
        Try
            ConexionPuntoVenta = New SqlConnection(StrCnx)
            ConexionPuntoVenta.Open()
            ' The UPDATE and the log INSERT share this transaction through objcmd, so either both
            ' persist or neither does.
            Transaccion = ConexionPuntoVenta.BeginTransaction
            objcmd.Connection = ConexionPuntoVenta
            objcmd.Transaction = Transaccion

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
        End Try

        ' The flags can only be "1" or "0", and the UPDATE text embeds them directly instead of
        ' passing them as parameters.
        If Me.ChkPermisos.Items(0).Selected Then
            reportes = "1"
        Else
            reportes = "0"
        End If

        If Me.ChkPermisos.Items(1).Selected Then
            ventasmanuales = "1"
        Else
            ventasmanuales = "0"
        End If


        'Actualizo los Datos del Usuario de la Estacion
        Try
            sql = "Update TUsuariosRemoto " & _
                    "set  Nombre = @Nombre" & _
                    ", SobreNombre = @SobreNombre" & _
                    ", NumEs = @NumEs" & _
                    ", EstadoOper = @EstadoOper" & _
                    ", Reportes = " & reportes & _
                    ", VentasManuales = " & ventasmanuales & _
                    ", CodAccesoRem = @CodAccesoRem" & _
                    " Where NumUsuarioRemoto = @NumUsuarioRemoto"


            objcmd.CommandText = sql
            ' The command object is reused for each statement, so the previous parameters must be
            ' cleared before new ones are added.
            objcmd.Parameters.Clear()
            objcmd.Parameters.AddWithValue("@Nombre", Me.CNombre.Text)
            objcmd.Parameters.AddWithValue("@SobreNombre", Me.CSobreNombre.Text)
            ' Station and state are sent as the selected items' string values. A missing selection
            ' makes SelectedItem Nothing and sends control to the catch.
            objcmd.Parameters.AddWithValue("@NumEs", Me.CNumEs.SelectedItem.Value.ToString)
            objcmd.Parameters.AddWithValue("@EstadoOper", Me.CEstadoOper.SelectedItem.Value.ToString)
            objcmd.Parameters.AddWithValue("@CodAccesoRem", Me.CCodAccesoRem.Text)
            objcmd.Parameters.AddWithValue("@NumUsuarioRemoto", Me.CNumUsuarioRemoto.Text)
            objcmd.ExecuteNonQuery()
        Catch
            ' Rolling back before closing undoes nothing yet written but releases the transaction
            ' before the redirect ends the request.
            Transaccion.Rollback()
            ConexionPuntoVenta.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1304&ref=" + Me.CNumUsuario.Text + "&error=" + Err.Description + "&sql=" + sql)
        End Try


        'ingreso nuevo movimiento
        Try
            sql = "Insert Into TBitacora (NumUsuario, NumUsuarioRemoto, Descripcion) Values (" & _
                                        "@NumUsuario," & _
                                        "@NumUsuarioRemoto," & _
                                        "@Descripcion)"

            objcmd.CommandText = sql
            objcmd.Parameters.Clear()
            objcmd.Parameters.AddWithValue("@NumUsuario", Me.CNumUsuario.Text)
            objcmd.Parameters.AddWithValue("@NumUsuarioRemoto", Me.CNumUsuarioRemoto.Text)
            ' Only the first 35 characters of the name are kept; a 50-character name yields the
            ' prefix plus its first 35 characters.
            objcmd.Parameters.AddWithValue("@Descripcion", "Modif de Usuario Remoto: " & Left(Me.CNombre.Text, 35))
            objcmd.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            ConexionPuntoVenta.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificar Usuario Remoto: " + Me.CNombre.Text + "&error=" + Err.Description + "&sql=" + sql)
        End Try
        Try
            ' Commit is reached only when both statements succeeded, since each failure above
            ' redirects after rolling back.
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=149&error=" + Err.Description + "&sql=" + sql)
        Finally
            ConexionPuntoVenta.Close()
        End Try
        Dim tipo As String
        tipo = Request("tipo")
        ' A tipo of 1 opens listar_usuariosestaciones and 2 opens listar_solo_usuariosestaciones,
        ' each with opcion=3 and the chosen station. Any other value leaves the user on this page.
        Select Case tipo
            Case 1
                Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=3&NumEs=" + Me.CNumEs.SelectedItem.Value.ToString)
            Case 2
                Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_solo_usuariosestaciones.aspx?opcion=3&NumEs=" + Me.CNumEs.SelectedItem.Value.ToString)
        End Select
    End Sub

End Class
