#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Class vehiculos_modifica_vehiculos
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Manejador del Evento Load de la Pagina
    ''' </summary>
    ''' <param name="sender">Control que genera el Evento</param>
    ''' <param name="e">Argumentos del Evento</param>
    ''' <remarks>
    ''' * Valida al Usuario <br />
    ''' * Obtiene los datos a modificar<br />
    ''' </remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page first refreshes the user's identifier in session, then asks
        ' ClassSelvoto.Permiso whether that identifier may use option 32. Only on the first
        ' request does it load the lookup lists and the stored settings of the company named by
        ' the NumEmpresa request value.
        Dim Selvoto As ClassSelvoto
        Dim dbConn As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim dbRead As SqlDataReader
        Dim sql As String = Nothing
        Try
            ' CadenaLID is built from the client's remote address. idenvalidar is recomputed from
            ' its previous session value and the posted idenvalidar2, then copied into the
            ' idenvalidar control so the page carries the new value forward.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(CType(Application("Conexion"), String), CType(Session("IDSession"), String), CStr(Session("idenvalidar")), Request("idenvalidar2"), 1)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            ' Any failure while refreshing the identifier sends the user to the configured error
            ' page with code 1100 and the error text; the redirect ends the request, so the
            ' permission check never runs.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Selvoto = New ClassSelvoto
        ' Permiso's result chooses the branch: 0 is a database error, -1 means no privilege, 1
        ' lets the page load and 2 means a suspended user. Any other value matches no Case, so the
        ' page simply carries on loading.
        Select Case Selvoto.Permiso(CType(Application("Conexion"), String), CStr(Session("idenvalidar")), 32)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                ' The messages go into session because the redirect passes only mensaje=1 in its
                ' query string.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificacion Masiva de Vehiculos"
                Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = CType(Selvoto.NumUsuario, String)
                Titulo.Text = "Modificacion Masiva de Vehiculos"
                ' The change-company button navigates in the browser to the company list with
                ' opcion=32, the same number passed to Permiso, plus M=1.
                BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1';"
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                ' mensaje4 is cleared only in this branch, so no mensaje4 left by an earlier visit
                ' travels with this redirect.
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' On postbacks the controls keep what the user entered, so the lookups and the company
        ' load run only on the first request; rebinding here would overwrite the user's edits.
        If Not (Page.IsPostBack) Then
            ' One command object serves every query below, so the @NumEmpresa parameter added for
            ' the company query stays attached and is reused by both product queries.
            cmd = New SqlCommand
            'Abre la Conexion
            Dim conn As String
            conn = CType(Application("Conexion"), String)
            ' The outer Try/Finally closes the connection if a redirect from any Catch stops the
            ' page before the explicit close at the end.
            Try
            Try
                dbConn = New SqlClient.SqlConnection(conn)
                dbConn.Open()
                cmd.Connection = dbConn
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try
            'Consulta de Secuencias de Despacho del Sistema en DropDownList
            Try
                ' Only dispatch sequences whose Descripcion starts with VEHIC are offered.
                sql = "Select * From TTSecDespacho Where Descripcion like 'VEHIC%'"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                CSecDespVehi.DataTextField = "Descripcion"
                CSecDespVehi.DataValueField = "SecDespacho"
                CSecDespVehi.DataSource = dbRead
                CSecDespVehi.DataBind()
                ' Index 1 preselects the second entry as a default; it is replaced once the
                ' company's stored SecDespVehi is read.
                CSecDespVehi.SelectedIndex = 1
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=23&ref=Secuencia de Despacho en Conductores&error=" + Err.Description + "&sql=" + sql)
            End Try
            'CONSULTAMOS TODOS LOS ESTADOS DE OPERACIONAL EXISTENTES
            Try
                ' Descriptions are trimmed in SQL. Nothing below selects an entry in ddEstadoOper,
                ' so that list shows whatever it binds first.
                sql = "Select EstadoOper, RTrim(LTrim(Descripcion)) as Descripcion From TTEstadoOper"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                ddEstadoOper.DataSource = dbRead
                ddEstadoOper.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=22&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Consulta de Tipos de Periodo del Sistema en DropDownList
            Try
                sql = "Select * From TTipoPeriodo"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                CTipoPeriodo.DataTextField = "Descripcion"
                CTipoPeriodo.DataValueField = "TipoPeriodo"
                CTipoPeriodo.DataSource = dbRead
                CTipoPeriodo.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=25&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Consulta de Unidades de Saldo del Sistema en DropDownList
            Try
                sql = "Select * From TTUnidadDeSaldo"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                CUnidadDeSaldo.DataTextField = "Descripcion"
                CUnidadDeSaldo.DataValueField = "UnidadDeSaldo"
                CUnidadDeSaldo.DataSource = dbRead
                CUnidadDeSaldo.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=26&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Consulta de Tipos de Saldo del Sistema en DropDownList
            Try
                sql = "Select * From TTipoSaldo"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                CTipoSaldo.DataTextField = "Descripcion"
                CTipoSaldo.DataValueField = "TipoSaldo"
                CTipoSaldo.DataSource = dbRead
                CTipoSaldo.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=27&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Consulta de datos a Modificar de la Empresa
            Try
                sql = "Select * From TEmpresas Where NumEmpresa = @NumEmpresa"
                ' The requested company number is sent as a parameter rather than pasted into the
                ' SQL text.
                cmd.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa"))
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                'Leida de los Datos de la Empresa
                dbRead.Read()
                'Descripcion de la Empresa a Modificar y datos del formulario
                CNumEmpresa.Text = dbRead("NumEmpresa")
                CRazonSocial.Text = dbRead("RazonSocial")
                CSiglas.Text = dbRead("Siglas")
                CRFC.Text = dbRead("RFC")
                ' FindByValue returns Nothing when the stored value is not in the list; IndexOf
                ' then gives -1, which clears the selection instead of failing. The same holds for
                ' the three lists below.
                CSecDespVehi.SelectedIndex = CSecDespVehi.Items.IndexOf(CSecDespVehi.Items.FindByValue(dbRead("SecDespVehi")))
                CCargaMaxPeriodo.Text = dbRead("CargaMaxPeriodo")
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(dbRead("TipoPeriodo")))
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(dbRead("UnidadDeSaldo")))
                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(dbRead("TipoSaldo")))
                ' The stored date is shown in the short date format of the server's current
                ' culture.
                CFechaCaducidad.Value = FormatDateTime(CDate(dbRead("FechaCaducidad")), DateFormat.ShortDate)
                CCargaMax.Text = dbRead("CargaMaxpVenta")
                'Lista de Dias del Mes y Semana Autorizados
                'Propaga la selección de días Autorizados (Mes)
                If dbRead("DiasAut") = "0000000000000000000000000000000" Then
                    VarDiasAutorizadosSemanal.Value = dbRead("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                    RadioDiasAutorizados2.Checked = True
                ElseIf dbRead("DiasAutSem") = "0000000" Then
                    VarDiasAutorizadosMensual.Value = dbRead("DiasAut")
                    VarDiasAutorizadosSemanal.Value = "0000000"
                    RadioDiasAutorizados1.Checked = True
                    RadioDiasAutorizados2.Checked = False
                Else
                    VarDiasAutorizadosSemanal.Value = dbRead("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = dbRead("DiasAut")
                End If
                ' Each radio's click handler calls the page scripts ver and QuitarTodos with its
                ' own arguments.
                RadioDiasAutorizados1.Attributes("onclick") = "ver('TDiasAutorizados',1);QuitarTodos(2);"
                RadioDiasAutorizados2.Attributes("onclick") = "ver('TDiasAutorizados',2);QuitarTodos(4);"
                VarHorasAutorizadas.Value = dbRead("HorasAut")
                'Opciones de Vehiculo
                Dim i As Integer
                ' Characters of OpcionesVehi are copied one by one into the ten COpcionNVehi
                ' fields. For example, "1010" sets fields 1 to 4 to 1, 0, 1, 0 and leaves fields 5
                ' to 10 unchanged. Characters after the tenth match no Case and are ignored, and a
                ' null value gives an empty string, so the loop does not run.
                For i = 1 To dbRead("OpcionesVehi").ToString.Length
                    Select Case i
                        Case 1
                            COpcion1Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 2
                            COpcion2Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 3
                            COpcion3Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 4
                            COpcion4Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 5
                            COpcion5Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 6
                            COpcion6Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 7
                            COpcion7Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 8
                            COpcion8Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 9
                            COpcion9Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                        Case 10
                            COpcion10Vehi.Value = Mid(dbRead("OpcionesVehi"), i, 1)
                    End Select
                Next
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + Request("NumEmpresa") + "&error=" + Err.Description + "&sql=" + sql)
            End Try
            'CONSTRUCCION DEL LISTBOX DE PRODUCTOS AUTORIZADOS DE LA EMPRESA
            Try
                ' Authorized products are those listed in TProductosAut for this company with
                ' TipoRegistro 'e', excluding Tipo 4. The query reuses the @NumEmpresa parameter
                ' added for the company query.
                sql = "Select Producto, RTrim(Descripcion) as Descripcion From TProductos Where " & _
                      "Tipo Not in (4) and Producto in (Select Producto From TProductosAut Where " & _
                      "NumRegistro = @NumEmpresa and TipoRegistro = 'e')"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                ProductosAut.DataTextField = "Descripcion"
                ProductosAut.DataValueField = "Producto"
                ProductosAut.DataSource = dbRead
                ProductosAut.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=166&error=" + Err.Description + "&sql=" + sql)
            End Try

            'CONSTRUCCION DEL LISTBOX DE PRODUCTOS DISPONIBLES DE LA EMPRESA
            Try
                ' Available products are the complement: not Tipo 4, Producto above 0, and not
                ' already authorized for the company, so no product appears in both lists.
                sql = "Select Producto, RTrim(Descripcion) as Descripcion From TProductos Where " & _
                      "Tipo Not in (4) and Producto > 0 and Producto not in(Select Producto From " & _
                      "TProductos Where Producto in (Select Producto From TProductosAut Where " & _
                      "NumRegistro = @NumEmpresa and TipoRegistro = 'e'))"
                cmd.CommandText = sql
                dbRead = cmd.ExecuteReader()
                ProductosDisp.DataTextField = "Descripcion"
                ProductosDisp.DataValueField = "Producto"
                ProductosDisp.DataSource = dbRead
                ProductosDisp.DataBind()
                dbRead.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=28&error=" + Err.Description + "&sql=" + sql)
            End Try
            ' After a successful load the connection is closed and set to Nothing, leaving the
            ' Finally block nothing to do.
            dbConn.Close()
            dbConn = Nothing
            Finally
                If dbConn IsNot Nothing Then dbConn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Manejador del Evento Click sobre el Boton Aceptar
    ''' </summary>
    ''' <param name="sender">Control generador del Evento</param>
    ''' <param name="e">Argumentos del Evento</param>
    ''' <remarks>
    ''' * Almacena los datos de los controles del formulario en variables de sesión<br />
    ''' * Redirecciona a la Pagina de validacion de los datos del formulario
    ''' </remarks>
    Protected Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' Each checkbox marks one group of fields to apply to all vehicles. Every session key
        ' below is written on each click, either with the control's value or with "-1", so nothing
        ' from an earlier submission survives.
        If CheckBox1.Checked Then 'sec de despacho vehi
            Session("SecDespVehi") = CSecDespVehi.SelectedItem.Value
        Else
            Session("SecDespVehi") = "-1"
        End If
        If CheckBox2.Checked Then  'tipo Saldo
            Session("TipoSaldo") = CTipoSaldo.SelectedItem.Value
        Else
            Session("TipoSaldo") = "-1"
        End If
        ' Period type, period maximum load and balance unit travel together under one checkbox.
        If CheckBox3.Checked Then 'carga Max Periodo
            Session("TipoPeriodo") = CTipoPeriodo.SelectedItem.Value
            Session("CargaMaxPeriodo") = CCargaMaxPeriodo.Text
            Session("UnidadDeSaldo") = CUnidadDeSaldo.SelectedItem.Value
        Else
            Session("TipoPeriodo") = "-1"
            Session("CargaMaxPeriodo") = "-1"
            Session("UnidadDeSaldo") = "-1"
        End If
        If CheckBox4.Checked Then 'carga Max
            Session("CargaMax") = CCargaMax.Text
        Else
            Session("CargaMax") = "-1"
        End If
        If CheckBox5.Checked Then 'ffechaCaducidad
            Session("FechaCaducidad") = CFechaCaducidad.Value
        Else
            Session("FechaCaducidad") = "-1"
        End If
        ' The weekly and monthly day strings are stored together, as Page_Load filled them.
        If CheckBox6.Checked Then 'dias Aut
            Session("DiasAutSem") = VarDiasAutorizadosSemanal.Value.ToString
            Session("DiasAut") = VarDiasAutorizadosMensual.Value.ToString
        Else
            Session("DiasAutSem") = "-1"
            Session("DiasAut") = "-1"
        End If
        If CheckBox7.Checked Then 'horas aut
            Session("HorasAut") = VarHorasAutorizadas.Value.ToString
        Else
            Session("HorasAut") = "-1"
        End If
        If CheckBox8.Checked Then ' Productos Asignados
            ' The products are read from the posted form rather than from the list control. "-2"
            ' marks a chosen group with nothing posted, which keeps it apart from "-1", a group
            ' not chosen.
            If Request("ProductosAut") <> "" Then
                Session("ProductosAut") = Request("ProductosAut")
            Else
                Session("ProductosAut") = "-2"
            End If
        Else
            Session("ProductosAut") = "-1"
        End If
        If CheckBox9.Checked Then 'Opciones de Vehiculo
            ' Joining the ten single-character option fields in order rebuilds a string shaped
            ' like the OpcionesVehi value that Page_Load split. For example, 1 followed by nine 0
            ' values gives "1000000000".
            Session("Opciones") = COpcion1Vehi.Value & COpcion2Vehi.Value & COpcion3Vehi.Value & COpcion4Vehi.Value & COpcion5Vehi.Value & COpcion6Vehi.Value & COpcion7Vehi.Value & COpcion8Vehi.Value & COpcion9Vehi.Value & COpcion10Vehi.Value
        Else
            Session("Opciones") = "-1"
        End If
        If CheckBox10.Checked Then 'Estado Operacional
            Session("EstadoOper") = ddEstadoOper.SelectedItem.Value
        Else
            Session("EstadoOper") = "-1"
        End If
        ' Only the company number goes on in the query string; every chosen value reaches
        ' modifica_vehiculos2.aspx through session.
        Response.Redirect("modifica_vehiculos2.aspx?NumEmpresa=" & Request("NumEmpresa").ToString)
    End Sub

End Class
