Imports System.Data.SqlClient

Partial Public Class estacionservicio
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Page_Init runs before Page_Load and only calls the designer's empty InitializeComponent.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada.
        InitializeComponent()


    End Sub

    ''' <summary>
    ''' Page_Load resolves the user identifier and checks privilege 91. On first load it fills the
    ''' state list and finds which centre to show: the one linked to this workstation's adapter
    ''' identifier; failing that, it goes to the workstation list; failing that, it switches to
    ''' entering a new centre. Except in new mode, it loads that centre into the read-only labels
    ''' and, on first load, into the edit fields.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-----------------------  OBTIENE identificador DEL USUARIO DE LA PAGINA   -----------------------   

        Try
            ' Any failure in this block sends the user to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The previous session value and the request's idenvalidar2 field both go to
            ' ObtenerIdentificador. The result is copied to the hidden field so it travels with
            ' each postback.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        '-----------------------   OBTIENE identificador DEL ADAPTADOR   -----------------------   
        Try
            ' The adapter identifier is the session's IDSession value; it is later used as
            ' @Identificador to find the workstation's centre.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        '-----------------------   CREA CONEXION   -----------------------   
        Dim cmd As New SqlCommand
        Dim conn As SqlConnection
        Dim sql As String
        Dim dr As SqlDataReader

        ' One connection serves every query in this handler and is closed at the end of either
        ' branch below.
        Dim strConexion As String = Application("Conexion")
        Try
            conn = New SqlConnection(strConexion)
            conn.Open()
            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
        End Try


        '-----------------------   OBTIENE IDENTIFICADOR Y PRIVILEGIOS DEL USUARIO   -----------------------  
        Dim objPrivilegios As New ClassSelvoto
        ' Permiso checks privilege 91: 1 fills the user labels, -1 (no privilege) and 2
        ' (suspended) leave messages in session for selvoto.asp, and 0 goes to the error page. Any
        ' other value takes no action.
        Select Case objPrivilegios.Permiso(Application("Conexion"), Session("idenvalidar"), 91)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Datos de Centro Selvoto"
                Session("mensaje3") = "Opcion: Configuracion de Centro Selvoto"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = objPrivilegios.SobreNombre
                ' CNumUsuario is later written to the log row in BtnGuardar_Click.
                CNumUsuario.Text = objPrivilegios.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The list and edit fields are filled only on first load so that postbacks keep the user's
        ' edits and selection.
        If Not Me.Page.IsPostBack Then
            '-----------------------   OBTIENE ESTADOS  -----------------------   
            Try
                sql = "Select * From TEstados"
                Dim comm As New SqlDataAdapter(sql, conn)
                Dim ds As New DataSet
                comm.Fill(ds, "TEstados")

                CEstado.DataTextField = "Descripcion"
                CEstado.DataValueField = "Estado"
                CEstado.DataSource = ds.Tables("TEstados").DefaultView
                CEstado.DataBind()
                ' The blank entry at index 0 lets the list start with no state chosen and shifts
                ' every state down one position.
                CEstado.Items.Insert(0, " ")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=20&error=" + Err.Description + "&sql=" + sql)
            End Try

            '-----------------------   OBTIENE STACIONES DE TRABAJO  -----------------------   
            '----- Primero Busca la Estacion de Trabajo para ver si es Sucursal o que Centro Selvoto Tiene
            Try
                ' The subquery finds the workstation by adapter identifier, and the outer query
                ' returns the number only if that centre exists. With no row, Read returns False
                ' and reading the item raises, which the Catch treats as not found.
                sql = "Select NumCentro From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
                cmd.CommandText = sql
                ' The parameter stays on the shared command, so it is still present when the
                ' centre query below runs.
                cmd.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
                dr = cmd.ExecuteReader()
                dr.Read()
                ' CNumCentroAnt keeps the number as loaded, so a save can still find the row after
                ' the number itself is edited.
                CNumCentroAnt.Text = dr.Item("NumCentro")
                dr.Close()
            Catch
                '----- Si da error es porque no la encuentra en TcentrosSelvoto en ese caso o no hay sucursal entonces se Obtiene el primer centro Selvoto que encuentre
                Try
                    dr.Close()
                    ' If any centre with a positive number exists, the workstation is unassigned
                    ' and the user is sent to the workstation list. If none exists, the inner
                    ' Catch prepares the page to create a centre.
                    sql = "Select NumCentro From TCentrosSelvoto Where NumCentro > 0"
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()
                    dr.Read()
                    CNumCentroAnt.Text = dr.Item("NumCentro")
                    Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx")
                Catch
                    ' New mode shows the edit panel and the number field, and CNUEVA marks the
                    ' mode for the code below and for BtnGuardar_Click.
                    PanelConsulta.Visible = False
                    PanelModifica.Visible = True
                    LNumCentro.Visible = True
                    CNumCentro.Visible = True
                    CNUEVA.Text = "NUEVA"
                End Try

            End Try
        End If

        ' In new mode there is no existing row to read, so the connection is simply closed.
        If CNUEVA.Text = "NUEVA" Then
            conn.Close()
        Else
            '-----------------------   OBTIENE CENTRO SELVOTO Anterior  -----------------------   
            Try
                ' The correlated subquery gives the label the state's description, while the
                ' Estado code is kept for selecting the list item.
                sql = "Select NumCentro, RazonSocial, Siglas, Direccion, Ciudad, Colonia, Estado, Puerto, DescripcionEstado=(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), CodigoPostal, RFC, Telefono, Fax, IVA, HoraActPresupuestos From TCentrosSelvoto Where NumCentro = @NumCentroAnt"
                cmd.CommandText = sql
                ' This parameter joins @Identificador already on the command; only @NumCentroAnt
                ' is referenced by this text.
                cmd.Parameters.AddWithValue("@NumCentroAnt", CNumCentroAnt.Text)
                dr = cmd.ExecuteReader()
                dr.Read()
                LRazonSocial.Text = dr.Item("RazonSocial")
                LSiglas.Text = dr.Item("Siglas")
                LDireccion.Text = dr.Item("Direccion")
                LCiudad.Text = dr.Item("Ciudad")
                LColonia.Text = dr.Item("Colonia")
                LEstado.Text = dr.Item("DescripcionEstado")
                LCodigoPostal.Text = dr.Item("CodigoPostal")
                LRFC.Text = dr.Item("RFC")
                LTelefono.Text = dr.Item("Telefono")
                LFax.Text = dr.Item("Fax")
                LIVA.Text = dr.Item("IVA")
                LPuerto.Text = dr.Item("Puerto")
                LNumCentro.Text = dr.Item("NumCentro")
                ' Only the short time part of the stored date-time is shown.
                LHoraActPresupuestos.Text = FormatDateTime(CDate(dr.Item("HoraActPresupuestos")), DateFormat.ShortTime)
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + sql)
            End Try




            ' The reader is still on the row read above, so the edit fields are filled without a
            ' second query. Trim removes padding, so "ABC   " becomes "ABC".
            If Not Me.Page.IsPostBack Then
                CRazonSocial.Text = Trim(dr.Item("RazonSocial"))
                CSiglas.Text = Trim(dr.Item("Siglas"))
                CDireccion.Text = Trim(dr.Item("Direccion"))
                CCiudad.Text = Trim(dr.Item("Ciudad"))
                CColonia.Text = Trim(dr.Item("Colonia"))
                ' FindByValue returns the item whose value matches the Estado code, and IndexOf
                ' turns it into its position, which already counts the blank item at 0.
                CEstado.SelectedIndex = CEstado.Items.IndexOf(CEstado.Items.FindByValue(dr.Item("Estado")))
                CCodigoPostal.Text = Trim(dr.Item("CodigoPostal"))
                CRFC.Text = Trim(dr.Item("RFC"))
                CTelefono.Text = Trim(dr.Item("Telefono"))
                CFax.Text = Trim(dr.Item("Fax"))
                CIVA.Text = Trim(dr.Item("IVA"))
                CPuerto.Text = Trim(dr.Item("Puerto"))
                CNumCentro.Text = Trim(dr.Item("NumCentro"))
                CHoraActPresupuestos.Text = Fechas.Hora4(FormatDateTime(CDate(dr.Item("HoraActPresupuestos")), DateFormat.ShortTime))
                dr.Close()
            End If

            ' On postback the reader was not closed above, so it is closed here before the
            ' connection.
            If Not dr.IsClosed Then
                dr.Close()
            End If
            conn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Switches from the read-only panel to the edit panel and puts the cursor on the business-name
    ''' field.
    ''' </summary>
    Private Sub BtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnModificar.Click
        PanelConsulta.Visible = False
        PanelModifica.Visible = True

        Javascript.SetFocusControl("CRazonSocial", Me.Page)
    End Sub

    ''' <summary>
    ''' Saves the centre and a log entry in one transaction: an insert in new mode, otherwise an
    ''' update keyed on the number loaded earlier. After committing, it reloads the centre page.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim cmd As New SqlCommand
        Dim conn As SqlConnection
        Dim sql As String

        Dim strConexion As String = Application("Conexion")
        ' These panel settings only matter if the page renders, since each path below ends in a
        ' redirect.
        PanelConsulta.Visible = True
        PanelModifica.Visible = False
        Dim trans As SqlTransaction

        '-----------------------   CREA CONEXION   -----------------------   
        Try
            conn = New SqlConnection(strConexion)
            conn.Open()
            ' Both statements below share this transaction, so if the log insert fails, the centre
            ' change is undone too.
            trans = conn.BeginTransaction
            cmd.Connection = conn
            cmd.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
        End Try

        '-----------------------   ACTUALIZA CENTRO SELVOTO PROPIO Anterior  -----------------------   

        Try

            If CNUEVA.Text = "NUEVA" Then
                ' Set DateFormat dmy makes SQL Server read the date string as day-month-year.
                ' FolioBitacora starts at 1 for a new centre.
                sql = "Set DateFormat dmy " & _
                                "Insert Into TCentrosSelvoto (NumCentro, Siglas, RazonSocial, Direccion, Colonia, Ciudad, Estado, CodigoPostal, Telefono, Fax, RFC, Puerto, iva, HoraActPresupuestos, FolioBitacora) " & _
                                "Values (@NumCentro, @Siglas, @RazonSocial, @Direccion, @Colonia, @Ciudad, " & _
                                "@Estado, @CodigoPostal, @Telefono, @Fax, @RFC, @Puerto, " & _
                                "@IVA, @HoraActPresupuestos, 1)"
            Else
                ' The row is found by @NumCentroAnt, the number held when the page loaded, and is
                ' given @NumCentro, so the centre number itself can change.
                sql = "Set DateFormat dmy " & _
                                "Update TCentrosSelvoto set  " & _
                                    "RazonSocial = @RazonSocial, " & _
                                    "Siglas= @Siglas, " & _
                                    "Direccion = @Direccion, " & _
                                    "Ciudad = @Ciudad, " & _
                                    "Colonia = @Colonia, " & _
                                    "Estado = @Estado, " & _
                                    "CodigoPostal = @CodigoPostal, " & _
                                    "RFC = @RFC, " & _
                                    "Telefono = @Telefono, " & _
                                    "Fax= @Fax, " & _
                                    "IVA = @IVA, " & _
                                    "NumCentro = @NumCentro, " & _
                                    "Puerto = @Puerto, " & _
                                    "HoraActPresupuestos = @HoraActPresupuestos " & _
                                "Where NumCentro = @NumCentroAnt"
            End If

            cmd.CommandText = sql
            ' The same parameters are added for both statements; the insert text never uses
            ' @NumCentroAnt.
            cmd.Parameters.AddWithValue("@NumCentro", CNumCentro.Text)
            cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            cmd.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            cmd.Parameters.AddWithValue("@Direccion", CDireccion.Text)
            cmd.Parameters.AddWithValue("@Colonia", CColonia.Text)
            cmd.Parameters.AddWithValue("@Ciudad", CCiudad.Text)
            ' If the blank first item is selected, its value " " is sent as the state.
            cmd.Parameters.AddWithValue("@Estado", CEstado.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@CodigoPostal", CCodigoPostal.Text)
            cmd.Parameters.AddWithValue("@Telefono", CTelefono.Text)
            cmd.Parameters.AddWithValue("@Fax", CFax.Text)
            cmd.Parameters.AddWithValue("@RFC", CRFC.Text)
            cmd.Parameters.AddWithValue("@Puerto", CPuerto.Text)
            cmd.Parameters.AddWithValue("@IVA", CIVA.Text)
            ' The value joins today's short date with the edit field's time as converted by
            ' Fechas.Hora5; the dmy setting above governs how the date part is parsed.
            cmd.Parameters.AddWithValue("@HoraActPresupuestos", FormatDateTime(Now, DateFormat.ShortDate) & " " & Fechas.Hora5(CHoraActPresupuestos.Text))
            cmd.Parameters.AddWithValue("@NumCentroAnt", CNumCentroAnt.Text)

            cmd.ExecuteNonQuery()
        Catch
            ' The rollback undoes the insert or update, and the connection is closed before
            ' leaving the page.
            trans.Rollback()
            conn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=251&ref=&error=" + Err.Description + "&sql=" + sql)
        End Try


        '-----------------------   ACTUALIZA BITACORA  -----------------------   
        Try
            sql = "Insert Into TBitacora (NumUsuario, Descripcion) " & _
                  "Values (@NumUsuario, @Descripcion)"
            cmd.CommandText = sql
            ' Clear drops the centre parameters so the log insert carries only its own two.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' Left keeps at most the first 35 characters of the business name; a shorter name is
            ' used whole.
            cmd.Parameters.AddWithValue("@Descripcion", "Modif de Estacion Serv.: " & Left(CRazonSocial.Text, 35))
            cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificacion de Estacion de Servicio: " + CRazonSocial.Text + "&error=" + Err.Description + "&sql=" + sql)
        End Try


        '-----------------------   RESULTADOS DE QUERIES CON TRANSACCION  -----------------------   
        Try
            ' The commit makes the centre change and the log row permanent together, and Finally
            ' closes the connection on either outcome.
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
        Finally
            conn.Close()
        End Try
        ' The centre page is loaded again and shows the saved data.
        Response.Redirect("/centro/jalvero/configuracion/confjalvero/centro_selvoto.aspx")


    End Sub

End Class
