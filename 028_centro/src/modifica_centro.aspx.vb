Imports System.Data.SqlClient
''' <summary>
''' Web Forms page that edits one service-station row of TEstaciones. Page_Load checks the session
''' and the user's permission on every request. On the first request it loads the state list and the
''' station's current values. BtnAceptar_Click either saves at once or asks for confirmation first.
''' ModificarEstacion updates the row and writes a log entry in one transaction, then returns to the
''' station list.
''' </summary>
Public Class modifica_centro
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    ''' <summary>
    ''' Confirmation dialog used by BtnAceptar_Click; it is given the form field name hid_f, which
    ''' Page_Load reads on the following postback.
    ''' </summary>
    Protected WithEvents Mensaje As BunnyBear.msgBox
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the user number returned by the permission check; ModificarEstacion writes it to
    ''' TBitacora as the author of the change.
    ''' </summary>
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Keeps the NumEs the row had when the page was first loaded. It is the key of the UPDATE, so
    ''' the user can change NumEs itself and the right row is still matched.
    ''' </summary>
    Protected WithEvents CNumEsAnt As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CRazonSocial As System.Web.UI.WebControls.TextBox
    Protected WithEvents RRazonSocial As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VRazonSocial As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CSiglas As System.Web.UI.WebControls.TextBox
    Protected WithEvents RSiglas As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VSiglas As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CDireccion As System.Web.UI.WebControls.TextBox
    Protected WithEvents RDireccion As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VDireccion As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CCiudad As System.Web.UI.WebControls.TextBox
    Protected WithEvents RCiudad As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VCiudad As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CColonia As System.Web.UI.WebControls.TextBox
    Protected WithEvents RColonia As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VColonia As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CEstado As System.Web.UI.WebControls.DropDownList
    Protected WithEvents REstado As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents CCodigoPostal As System.Web.UI.WebControls.TextBox
    Protected WithEvents RCodigoPostal As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VCodigoPostal As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CRFC As System.Web.UI.WebControls.TextBox
    Protected WithEvents RRFC As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VRFC As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CTelefono As System.Web.UI.WebControls.TextBox
    Protected WithEvents RTelefono As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VTelefono As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CFax As System.Web.UI.WebControls.TextBox
    Protected WithEvents RFax As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VFax As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CDireccionIP As System.Web.UI.WebControls.TextBox
    Protected WithEvents VIP As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REIP As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CPuerto As System.Web.UI.WebControls.TextBox
    Protected WithEvents VPuerto As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REPuerto As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CDirIPConexion As System.Web.UI.WebControls.TextBox
    Protected WithEvents Requiredfieldvalidator1 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Regularexpressionvalidator1 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CNumEs As System.Web.UI.WebControls.TextBox
    Protected WithEvents VNumEs As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RENumEs As System.Web.UI.WebControls.RegularExpressionValidator
    ''' <summary>
    ''' Holds the station's last connection date from TEstaciones; BtnAceptar_Click uses it to
    ''' decide whether changing NumEs needs confirmation.
    ''' </summary>
    Protected WithEvents CFechaConexion As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents COpciones As System.Web.UI.WebControls.TextBox
    Protected WithEvents Requiredfieldvalidator2 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Regularexpressionvalidator2 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cnEstaciones As SqlConnection
        Dim dtrEstaciones As SqlDataReader
        Dim sql As String

        Try
            ' Runs on every request, postbacks included. The identifier is recomputed from the
            ' previous session value and the posted idenvalidar2, stored back in Session, and
            ' copied into the hidden field so the next post carries it.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), _
                        Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the request, so a failed identification never reaches the
            ' database code below.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim cmdEstaciones As New SqlCommand
        Dim sConexion As String = Application("Conexion")
        ' Opens the connection that Page_Load's reads share; cmdEstaciones is bound to it here and
        ' reused for the station query.
        Try
            cnEstaciones = New SqlConnection(sConexion)
            cnEstaciones.Open()
            cmdEstaciones.Connection = cnEstaciones
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim clsradec As New ClassSelvoto
        ' Permission 112 is the edit-station right, the same number passed to the list page on
        ' exit. 1 fills the user label and number, -1 and 2 send the user to the message page with
        ' three session texts, and 0 goes to the error page. Any other value falls through with
        ' the user fields left empty.
        Select Case clsradec.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificar Estaciones de Servicio"
                Session("mensaje3") = "Opcion: Editar Estaciones de Serv"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = clsradec.SobreNombre
                CNumUsuario.Text = clsradec.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Controls are filled only on the first request; on postbacks their values come from view
        ' state and the posted form, so the user's edits are not overwritten.
        If Not Page.IsPostBack Then
            Try
                sql = "Select Estado, Descripcion From TEstados"
                Dim daEstado As New SqlDataAdapter(sql, cnEstaciones)
                Dim dsEstado As New DataSet()
                daEstado.Fill(dsEstado, "TEstados")
                CEstado.DataTextField = "Descripcion"
                CEstado.DataValueField = "Estado"
                CEstado.DataSource = dsEstado.Tables("TEstados").DefaultView
                CEstado.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=20&error=" & Err.Description & "&sql=" & sql)
            End Try
            ' NumEs comes from the query string or form of the incoming link. It is copied into
            ' both boxes so CNumEsAnt keeps the original key even if CNumEs is edited.
            CNumEs.Text = Request("NumEs")
            CNumEsAnt.Text = Request("NumEs")
            Try
                sql = "Select * From TEstaciones Where NumEs = @NumEs"
                cmdEstaciones.CommandText = sql
                cmdEstaciones.Parameters.AddWithValue("@NumEs", CNumEs.Text)
                dtrEstaciones = cmdEstaciones.ExecuteReader
                ' If no row matches, Read returns False and the first field access throws, which
                ' sends the user to error 18.
                dtrEstaciones.Read()
                ' Trim takes a String, so a NULL column fails the conversion and ends in the outer
                ' Catch; each column read here must therefore be non-NULL.
                CRazonSocial.Text = Trim(dtrEstaciones("RazonSocial"))
                CSiglas.Text = Trim(dtrEstaciones("Siglas"))
                CDireccion.Text = Trim(dtrEstaciones("Direccion"))
                CCiudad.Text = Trim(dtrEstaciones("Ciudad"))
                CColonia.Text = Trim(dtrEstaciones("Colonia"))
                ' FindByValue returns Nothing for an unknown state code, IndexOf then gives -1,
                ' and the list is left with no selection instead of failing.
                CEstado.SelectedIndex = CEstado.Items.IndexOf(CEstado.Items.FindByValue(dtrEstaciones("Estado")))
                CCodigoPostal.Text = Trim(dtrEstaciones("CodigoPostal"))
                CRFC.Text = Trim(dtrEstaciones("RFC"))
                CTelefono.Text = Trim(dtrEstaciones("Telefono"))
                CFax.Text = Trim(dtrEstaciones("Fax"))
                CDireccionIP.Text = Trim(dtrEstaciones("DireccionIP"))
                ' DirIPConexion alone has its own empty handler, so a missing or NULL value leaves
                ' the box blank and loading continues with the remaining fields.
                Try
                    CDirIPConexion.Text = Trim(dtrEstaciones("DirIPConexion"))
                Catch
                End Try
                CPuerto.Text = Trim(dtrEstaciones("Puerto"))
                CFechaConexion.Value = Trim(dtrEstaciones("FechaConexion"))
                COpciones.Text = Trim(dtrEstaciones("Opciones"))
                dtrEstaciones.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=18&ref=" & CNumEs.Text & "&error=" & Err.Description & "&sql=" & sql)
            Finally
                If dtrEstaciones IsNot Nothing Then dtrEstaciones.Close()
            End Try
            Javascript.SetFocusControl("CRazonSocial", Me.Page)
        ElseIf Request.Form("hid_f") = "1" Then
            Request.Form("hid_f").Replace("1", "0")
            cnEstaciones.Close()
            ModificarEstacion()
        End If
        cnEstaciones.Close()
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' The confirmation is needed only when the station connected within the last month and
        ' NumEs was changed. For example, a connection 20 days ago is later than now minus one
        ' month, so changing NumEs asks first. A connection 40 days ago, or an unchanged NumEs,
        ' saves directly.
        If CDate(CFechaConexion.Value) > DateAdd(DateInterval.Month, -1, Now()) And (CNumEs.Text <> CNumEsAnt.Text) Then
            Mensaje.confirm("Esta Estacion de Servicio a estado teniendo Actividad, si modifica el Campo No. ES los Movimientos Relacionados se Perderan. Para poder Modificar este dato, la Estacion de Servicio debe de tener Un Mes sin Actividad, Desea Continuar?", "hid_f")
        Else
            ModificarEstacion()
        End If
    End Sub

    ''' <summary>
    ''' Saves the form to TEstaciones and logs the change in TBitacora inside one transaction on a
    ''' fresh connection. Either both writes are committed or neither is, and success always ends
    ''' with a redirect to the station list.
    ''' </summary>
    Protected Sub ModificarEstacion()
        Dim sql As String
        Dim cmdModEstaciones As New SqlCommand
        Dim sConexion As String = Application("Conexion")
        Dim cn As New SqlConnection(sConexion)
        cn.Open()
        ' The UPDATE and the log INSERT share this transaction, so a failed log insert also undoes
        ' the station update.
        Dim tran As SqlTransaction = cn.BeginTransaction()
        cmdModEstaciones.Connection = cn
        cmdModEstaciones.Transaction = tran
        Try
            ' The WHERE clause uses @NumEsAnt, the key loaded with the page, while SET writes
            ' @NumEs. Renaming a station therefore updates the same row instead of matching
            ' nothing.
            sql = "Update TEstaciones Set " & _
                            "  NumEs = @NumEs" & _
                            ", RazonSocial = @RazonSocial" & _
                            ", Siglas = @Siglas" & _
                            ", Direccion = @Direccion" & _
                            ", Ciudad = @Ciudad" & _
                            ", Colonia = @Colonia" & _
                            ", Estado = @Estado" & _
                            ", CodigoPostal = @CodigoPostal" & _
                            ", RFC = @RFC" & _
                            ", Telefono = @Telefono" & _
                            ", Fax = @Fax" & _
                            ", Puerto = @Puerto" & _
                            ", DireccionIP = @DireccionIP" & _
                            ", DirIPConexion = @DirIPConexion" & _
                            " , Opciones = @Opciones " & _
                            " Where NumEs = @NumEsAnt"
            cmdModEstaciones.CommandText = sql
            ' The command object is reused for the log insert below, so parameters are cleared
            ' before each statement to avoid duplicate names.
            cmdModEstaciones.Parameters.Clear()
            cmdModEstaciones.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            cmdModEstaciones.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Direccion", CDireccion.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Ciudad", CCiudad.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Colonia", CColonia.Text)
            ' Stores the selected state's value (the Estado code bound in Page_Load), not its
            ' description.
            cmdModEstaciones.Parameters.AddWithValue("@Estado", CEstado.SelectedItem.Value.ToString)
            cmdModEstaciones.Parameters.AddWithValue("@CodigoPostal", CCodigoPostal.Text)
            cmdModEstaciones.Parameters.AddWithValue("@RFC", CRFC.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Telefono", CTelefono.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Fax", CFax.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Puerto", CPuerto.Text)
            cmdModEstaciones.Parameters.AddWithValue("@DireccionIP", CDireccionIP.Text)
            cmdModEstaciones.Parameters.AddWithValue("@DirIPConexion", CDirIPConexion.Text)
            cmdModEstaciones.Parameters.AddWithValue("@Opciones", COpciones.Text)
            cmdModEstaciones.Parameters.AddWithValue("@NumEsAnt", CNumEsAnt.Text)
            cmdModEstaciones.ExecuteNonQuery()
        Catch
            tran.Rollback()
            ' The redirect ends the request here, so after a rollback the log insert and commit
            ' below never run.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=246&ref=" & CNumEs.Text & "&error=" & Err.Description & "&sql=" & sql)
        End Try

        Try
            sql = "Insert Into TBitacora (NumUsuario, NumEs, Descripcion) Values (@NumUsuario,@NumEs,@Descripcion)"
            cmdModEstaciones.CommandText = sql
            cmdModEstaciones.Parameters.Clear()
            cmdModEstaciones.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmdModEstaciones.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            ' The description is the prefix of 19 characters plus at most 37 characters of the
            ' business name, 56 characters in all. Left returns the whole name when it is shorter.
            cmdModEstaciones.Parameters.AddWithValue("@Descripcion", "Modif de Estacion: " & Left(CRazonSocial.Text, 37))
            cmdModEstaciones.ExecuteNonQuery()
        Catch
            tran.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Modificar Estacion de Servicio: " & CNumEs.Text & "&error=" & Err.Description & "&sql=" & sql)
        End Try
        Try
            ' Nothing is visible to other connections until this commit succeeds; if it fails, the
            ' rollback discards both the update and the log row.
            tran.Commit()
        Catch
            tran.Rollback()
            Response.Redirect(Application("PaginaError") & "?err=145&error=" & Err.Description & "&sql=" & sql)
        Finally
            ' The Finally block closes the connection whether the commit succeeds or fails,
            ' including when the redirect in the Catch ends the request.
            cn.Close()
        End Try
        ' Returns to the station list with option 112, the permission checked in Page_Load.
        Response.Redirect("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112")
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Leaves without saving; no database call is made on this path.
        Response.Redirect("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112")
    End Sub
End Class
