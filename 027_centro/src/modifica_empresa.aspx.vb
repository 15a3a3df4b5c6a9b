' Loads an edit form for one company record. It identifies the caller, checks access through
' ClassSelvoto.Permiso, and on the first request fills every lookup list and field from SQL
' Server. All queries share one open SqlConnection. List queries go through one SqlDataAdapter
' that fills named tables of one DataSet, while the station list and the company row are read with
' a SqlDataReader on that same connection. Lookup lists are bound before the company row is read,
' because each stored code is then selected by finding its value among those list items; a failing
' step redirects to the error page with its own err code.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Class modifica_empresa
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs in a fixed order: identify the caller, check the permission, then, only when the
    ''' request is not a postback, load lookups and the company row. Each Response.Redirect(url)
    ''' here ends the request, so later steps do not run after a redirect.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' If either identifier call throws, the caller goes to the error page with err=1100 and
        ' the exception text taken from the legacy Err object.
        Try
            ' The string is derived from the client address in REMOTE_ADDR and kept in Session for
            ' use by other calls.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The returned identifier replaces the one in Session and is copied into the
            ' idenvalidar field on the page. The permission check below reads it back from
            ' Session.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        ' Permiso returns a status code for this section, and each handled value leads to a
        ' different outcome. Only 1 lets the page go on with the user name and number shown. A
        ' value with no matching Case fills neither label.
        Dim EstadoAcceso As New ClassSelvoto()

        'El siguiente metodo regresa un valor que verifica el acceso del usuario a esta seccion
        Select Case EstadoAcceso.Permiso(Application("Conexion"), Session("idenvalidar"), 12)
            Case 0
                'error en la base de datos revisar
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
            ' The three session messages are set before the redirect to selvoto.asp with
            ' mensaje=1.
            Case -1
                'usuario no tiene privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificar Empresa"
                Session("mensaje3") = "Opcion: Editar Empresa"

                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                'usuario autorizado
                LUsuario.Text = EstadoAcceso.SobreNombre
                CNumUsuario.Text = EstadoAcceso.NumUsuario
            Case 2
                'usuario suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


        'SI NO HAY POSTBACK
        If Not Page.IsPostBack Then
            Dim comando As New SqlCommand
            Dim conexion As SqlConnection
            Dim MiDataAdapter As SqlDataAdapter
            Dim MiDataSet As DataSet

            Dim ConsultaSQL As String
            Dim CadenaConexion As String

            CadenaConexion = Application("Conexion")
            ' The outer Try has no Catch. Its Finally closes the shared connection however the
            ' block exits.
            Try
            Try
                ' One connection is opened here and reused by the adapter and the command for
                ' every query below.
                conexion = New SqlConnection(CadenaConexion)
                conexion.Open()
                comando.Connection = conexion

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
            End Try

            'Consulta que carga en un DropDownList los Estados de la Republica
            Try
                ConsultaSQL = "Select * From TEstados"
                ' The adapter is created once. Later steps only swap SelectCommand.CommandText and
                ' Fill a new named table into the same DataSet, so each table name must be unique.
                ' Because the connection is already open, Fill leaves it open.
                MiDataAdapter = New SqlDataAdapter(ConsultaSQL, conexion)
                MiDataSet = New DataSet
                MiDataAdapter.Fill(MiDataSet, "TEstados")
                CEstado.DataTextField = "Descripcion"
                CEstado.DataValueField = "Estado"
                CEstado.DataSource = MiDataSet.Tables("TEstados").DefaultView
                CEstado.DataBind()
                ' A blank item goes in at index 0 after binding. When the company's Estado matches
                ' no item, FindByValue returns Nothing, IndexOf gives -1, and the selection is
                ' cleared.
                CEstado.Items.Insert(0, " ")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=20&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con los Tipos de Empresa
            Try
                ConsultaSQL = "Select * From TTipoEmpresa"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTipoEmpresa")
                CTipoEmpresa.DataTextField = "Descripcion"
                CTipoEmpresa.DataValueField = "TipoEmpresa"
                CTipoEmpresa.DataSource = MiDataSet.Tables("TTipoEmpresa").DefaultView
                CTipoEmpresa.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=21&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con los Tipos de Pago
            'esto porque en Privada puede crear sus propios tipos de pago
            Try
                ' Types of payment are sorted by Descripcion. The company's TipoPagoDefault is
                ' selected among these items further down.
                ConsultaSQL = "Select * From TTPago Order by Descripcion"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTPago")
                CTipoPago.DataSource = MiDataSet.Tables("TTPago").DefaultView
                CTipoPago.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con los Tipos de Operacion en Empresas
            Try
                ' Sorted by EstadoOperEmpresas in descending order, so the highest code is listed
                ' first.
                ConsultaSQL = "Select * From TTEstadoOperEmpresas Order by EstadoOperEmpresas desc"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTEstadoOper")
                CEstadoOper.DataTextField = "Descripcion"
                CEstadoOper.DataValueField = "EstadoOperEmpresas"
                CEstadoOper.DataSource = MiDataSet.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=22&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con los Tipo de Despacho
            Try
                ' Driver and vehicle sequences come from the same table. LIKE 'CONDUCTOR%' and
                ' LIKE 'VEHIC%' split it by description prefix into two separate DataSet tables.
                ConsultaSQL = "Select * From TTSecDespacho Where Descripcion like 'CONDUCTOR%'"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTSecDespachoCon")
                CSecDespCond.DataTextField = "Descripcion"
                CSecDespCond.DataValueField = "SecDespacho"
                CSecDespCond.DataSource = MiDataSet.Tables("TTSecDespachoCon").DefaultView
                CSecDespCond.DataBind()
                ' This selects the second row as a default. The value read from the company row
                ' further down replaces it, or clears it when that value is not in the list.
                CSecDespCond.SelectedIndex = 1
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=23&ref=Secuencia de Despacho en Conductores&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try
            Try
                ConsultaSQL = "Select * From TTSecDespacho Where Descripcion like 'VEHIC%'"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTSecDespachoVeh")
                CSecDespVehi.DataTextField = "Descripcion"
                CSecDespVehi.DataValueField = "SecDespacho"
                CSecDespVehi.DataSource = MiDataSet.Tables("TTSecDespachoVeh").DefaultView
                CSecDespVehi.DataBind()
                CSecDespVehi.SelectedIndex = 1
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=23&ref=Secuencia de Despacho en Conductores&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que carga un DropDownList con los Tipos de Periodo
            Try
                ConsultaSQL = "Select * From TTipoPeriodo"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTipoPeriodo")
                CTipoPeriodo.DataTextField = "Descripcion"
                CTipoPeriodo.DataValueField = "TipoPeriodo"
                CTipoPeriodo.DataSource = MiDataSet.Tables("TTipoPeriodo").DefaultView
                CTipoPeriodo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=25&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con las unidades del Saldo
            Try
                ConsultaSQL = "Select * From TTUnidadDeSaldo"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTUnidadDeSaldo")
                CUnidadDeSaldo.DataTextField = "Descripcion"
                CUnidadDeSaldo.DataValueField = "UnidadDeSaldo"
                CUnidadDeSaldo.DataSource = MiDataSet.Tables("TTUnidadDeSaldo").DefaultView
                CUnidadDeSaldo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=26&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Consulta que llena un DropDownList con los Tipos de Saldo
            Try
                ConsultaSQL = "Select * From TTipoSaldo"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TTipoSaldo")
                CTipoSaldo.DataTextField = "Descripcion"
                CTipoSaldo.DataValueField = "TipoSaldo"
                CTipoSaldo.DataSource = MiDataSet.Tables("TTipoSaldo").DefaultView
                CTipoSaldo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=27&error=" & Err.Description & "&sql=" & ConsultaSQL)
            End Try

            'Llena las Estaciones Disponibles
            Dim DataReader As SqlDataReader
            Try
                ' Only stations with NumEs above zero are listed. They are read with the command
                ' rather than the adapter.
                ConsultaSQL = "Select NumEs, Siglas From TEstaciones Where NumEs > 0"
                comando.CommandText = ConsultaSQL
                DataReader = comando.ExecuteReader
                ' Builds one string of "NumEs$Siglas" pairs joined by "*". For example, rows (1,
                ' "AB") and (2, "CD") give "1$AB*2$CD".
                Do While DataReader.Read()
                    ' The separator is added only when the field already holds text, so the first
                    ' pair has no leading "*".
                    If EstacionesDispNuevos.Value <> "" Then

                        EstacionesDispNuevos.Value = EstacionesDispNuevos.Value & "*"
                    End If
                    EstacionesDispNuevos.Value = EstacionesDispNuevos.Value + Trim(DataReader.Item("NumEs").ToString) + "$" + Trim(DataReader.Item("Siglas").ToString)


                Loop
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=27&error=" & Err.Description & "&sql=" & ConsultaSQL)
            Finally
                ' The reader must be closed before the next ExecuteReader or Fill on this
                ' connection, which allows one open reader at a time.
                If DataReader IsNot Nothing Then DataReader.Close()
            End Try


            LSemana1.Text = "Dias Facturaci&oacute;n Semanal"
            LSemana2.Text = "Dias Autorizados Semanal"
            LMes1.Text = "Dias Facturaci&oacute;n Mensual"
            LMes2.Text = "Dias Autorizados Mensual"
            LHoras1.Text = "Horas Autorizadas"

            Dim NumEmpresa As Integer
            ' Request("NumEmpresa") is converted to Integer. A missing value becomes 0. A
            ' non-numeric one throws here, outside any Catch, so only the outer Finally runs.
            ' Being an Integer, only its digits reach the SQL text below.
            NumEmpresa = Request("NumEmpresa")

            Try
                comando.Connection = conexion
                ' Definible1 to Definible3 are wrapped in isnull so Trim receives '' instead of
                ' DBNull. A NULL in another column that is trimmed or assigned makes that line
                ' throw, which ends in the err=160 redirect.
                ConsultaSQL = "Select NumEmpresa, RazonSocial, Siglas, Direccion, Ciudad, " & _
"Estado, Colonia, CodigoPostal, RFC, CURP, Telefono, Fax, CodAccesoRem, SecDespCond, SecDespVehi, " & _
"CreditoMaximo, TipoEmpresa, EstadoOper, Saldo, DiasCreditoFact, SaldoEnProceso, DiasDeCorte, DiasDeCorteSem, CargaMaxPeriodo, " & _
"TipoPeriodo, UnidadDeSaldo, TipoSaldo, FechaCaducidad, CargaMaxpVenta, DiasAutSem, DiasAut, HorasAut, NumFactVencidas, NumeroCuenta, " & _
"Definible1 = isnull(Definible1, '') ,  Definible2 = isnull(Definible2, ''), Definible3 = isnull(Definible3, ''), Opciones, OpcionesCond, OpcionesVehi, " & _
"Email, TipoPagoDefault, NumCtaPagoDefault " & _
" From TEmpresas" & _
" Where NumEmpresa = " & NumEmpresa.ToString
                comando.CommandText = ConsultaSQL
                DataReader = comando.ExecuteReader
                ' The result of Read is not checked. If no company has this number, the first Item
                ' access throws and the Catch redirects with err=160.
                DataReader.Read()
                CNumEmpresa.Text = DataReader.Item("NumEmpresa")
                CRazonSocial.Text = Trim(DataReader.Item("RazonSocial"))
                CSiglas.Text = Trim(DataReader.Item("Siglas"))
                CDireccion.Text = Trim(DataReader.Item("Direccion"))
                CCiudad.Text = Trim(DataReader.Item("Ciudad"))
                ' The stored code is matched against item values. A code not present gives
                ' IndexOf(Nothing) = -1, which clears the selection instead of throwing.
                CEstado.SelectedIndex = CEstado.Items.IndexOf(CEstado.Items.FindByValue(DataReader.Item("Estado")))
                CColonia.Text = Trim(DataReader.Item("Colonia"))
                CCodigoPostal.Text = Trim(DataReader.Item("CodigoPostal"))
                ' RFC is split into its first 13 characters and the up to 5 that follow them. For
                ' example, "ABCD123456XYZ12345" gives "ABCD123456XYZ" and "12345".
                CRFC.Text = Left(DataReader.Item("RFC"), 13).Trim()
                ' An RFC of 13 characters or fewer leaves CRFC2 empty, because Mid returns "" when
                ' the start lies past the end.
                CRFC2.Text = Mid(DataReader.Item("RFC"), 14, 5).Trim()
                CNumeroCuenta.Text = Trim(DataReader.Item("NumeroCuenta"))
                CDefinible1.Text = Trim(DataReader.Item("Definible1"))
                CDefinible2.Text = Trim(DataReader.Item("Definible2"))
                CDefinible3.Text = Trim(DataReader.Item("Definible3"))
                CEmail.Text = Trim(DataReader.Item("Email"))
                txtNumCtaPago.Text = Trim(DataReader.Item("NumCtaPagoDefault"))
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(DataReader.Item("TipoPagoDefault")))
                Try
                    ' Any failure reading CURP, such as a NULL, is ignored and the field keeps its
                    ' markup value.
                    CCURP.Text = Trim(DataReader.Item("CURP"))
                Catch

                End Try
                Try
                    ' A NULL or otherwise unreadable NumFactVencidas is shown as "0".
                    CNumFactVencidas.Text = DataReader.Item("NumFactVencidas")
                Catch
                    CNumFactVencidas.Text = "0"
                End Try
                CTelefono.Text = Trim(DataReader.Item("Telefono"))
                CFax.Text = Trim(DataReader.Item("Fax"))
                CCodAccesoRem.Text = Trim(DataReader.Item("CodAccesoRem"))
                CSecDespCond.SelectedIndex = CSecDespCond.Items.IndexOf(CSecDespCond.Items.FindByValue(DataReader.Item("SecDespCond")))
                CSecDespVehi.SelectedIndex = CSecDespVehi.Items.IndexOf(CSecDespVehi.Items.FindByValue(DataReader.Item("SecDespVehi")))
                CCreditoMaximo.Text = DataReader.Item("CreditoMaximo")
                CTipoEmpresa.SelectedIndex = CTipoEmpresa.Items.IndexOf(CTipoEmpresa.Items.FindByValue(DataReader.Item("TipoEmpresa")))
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByValue(DataReader.Item("EstadoOper")))
                CDiasCreditoFact.Text = DataReader.Item("DiasCreditoFact")
                CCargaMaxPeriodo.Text = DataReader.Item("CargaMaxPeriodo")
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(DataReader.Item("TipoPeriodo")))
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(DataReader.Item("UnidadDeSaldo")))
                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(DataReader.Item("TipoSaldo")))
                ' FormatDateTime with ShortDate formats the expiry date in the server's current
                ' culture.
                CFechaCaducidad.Value = FormatDateTime(DataReader.Item("FechaCaducidad"), DateFormat.ShortDate)
                CCargaMaxpVenta.Text = DataReader.Item("CargaMaxpVenta")

                ' DiasDeCorte holds 31 characters and DiasDeCorteSem holds 7. An all-zero monthly
                ' string means weekly-only billing, and an all-zero weekly string means
                ' monthly-only. If both strings are all zeros, this first branch wins and the page
                ' shows weekly billing.
                If DataReader.Item("DiasDeCorte") = "0000000000000000000000000000000" Then
                    BtnDiasFacturacion.Value = "D&iacute;as Facturaci&oacute;n Semanal"
                    VarDiasFacturacionSemanal.Value = DataReader.Item("DiasDeCorteSem")
                    VarDiasFacturacionMensual.Value = "0000000000000000000000000000000"
                    RadioDiasFacturacion2.Checked = True

                Else
                    If DataReader.Item("DiasDeCorteSem") = "0000000" Then
                        BtnDiasFacturacion.Value = "D&iacute;as Facturaci&oacute;n Mensual"
                        VarDiasFacturacionMensual.Value = DataReader.Item("DiasDeCorte")
                        VarDiasFacturacionSemanal.Value = "0000000"
                        RadioDiasFacturacion1.Checked = True

                    Else

                        ' When both masks have a nonzero character, billing is weekly and monthly
                        ' together, and neither billing radio button is checked.
                        BtnDiasFacturacion.Value = "D&iacute;as Facturaci&oacute;n Semanal y Mensual"
                        VarDiasFacturacionSemanal.Value = DataReader.Item("DiasDeCorteSem")
                        VarDiasFacturacionMensual.Value = DataReader.Item("DiasDeCorte")
                    End If
                End If

                ' The same three-way choice as for billing days is used here. DiasAutorizados
                ' receives 7 for weekly, 31 for monthly and -1 for both, which matches the mask
                ' lengths used.
                If DataReader.Item("DiasAut") = "0000000000000000000000000000000" Then
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal"
                    DiasAutorizados.Text = "7"
                    VarDiasAutorizadosSemanal.Value = DataReader.Item("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                    RadioDiasAutorizados2.Checked = True

                Else
                    If DataReader.Item("DiasAutSem") = "0000000" Then
                        BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual"
                        DiasAutorizados.Text = "31"
                        VarDiasAutorizadosMensual.Value = DataReader.Item("DiasAut")
                        VarDiasAutorizadosSemanal.Value = "0000000"
                        RadioDiasAutorizados1.Checked = True
                        RadioDiasAutorizados2.Checked = False

                    Else
                        BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal y Mensual"
                        DiasAutorizados.Text = "-1"
                        VarDiasAutorizadosSemanal.Value = DataReader.Item("DiasAutSem")
                        VarDiasAutorizadosMensual.Value = DataReader.Item("DiasAut")
                    End If
                End If
                ' These client-side handlers set the button caption and call the page's script
                ' functions ver and QuitarTodos with the arguments shown, so the switch happens in
                ' the browser without a postback.
                RadioDiasAutorizados1.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Mensual';ver('T2',8);QuitarTodos(2);"
                RadioDiasAutorizados2.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Semanal';ver('T2',7);QuitarTodos(4);"

                BtnDiasAutorizados.Attributes("onclick") = "cambiar_dias_autorizados(8);"

                BtnProductosAutorizados.Attributes("onclick") = "ver('T2',9)"
                BtnHorasAutorizadas.Attributes("onclick") = "ver('T2',10)"
                ' HorasAut is stored as read, with no trim or conversion.
                VarHorasAutorizadas.Value = DataReader.Item("HorasAut")

                Dim x As Integer
                Dim y As Integer
                Dim z As Integer

                'OPCIONES NORMALES
                For x = 1 To DataReader.Item("Opciones").ToString.Length


                    Select Case x
                        Case 1
                            COpcion1.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 2
                            COpcion2.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 3
                            COpcion3.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 4
                            COpcion4.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 5
                            COpcion5.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 6
                            COpcion6.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 7
                            COpcion7.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 8
                            COpcion8.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 9
                            COpcion9.Text = Mid(DataReader.Item("Opciones"), x, 1)
                        Case 10
                            COpcion10.Text = Mid(DataReader.Item("Opciones"), x, 1)

                        Case Else
                    End Select
                Next


                'OPCIONES CONDUCTORES
                For y = 1 To DataReader.Item("OpcionesCond").ToString.Length


                    Select Case y
                        Case 1
                            COpcion1Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 2
                            COpcion2Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 3
                            COpcion3Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 4
                            COpcion4Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 5
                            COpcion5Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 6
                            COpcion6Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 7
                            COpcion7Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 8
                            COpcion8Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 9
                            COpcion9Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)
                        Case 10
                            COpcion10Cond.Value = Mid(DataReader.Item("OpcionesCond"), y, 1)

                        Case Else
                    End Select
                Next

                'OPCIONES VEHICULOS
                For z = 1 To DataReader.Item("OpcionesVehi").ToString.Length


                    Select Case z
                        Case 1
                            COpcion1Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 2
                            COpcion2Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 3
                            COpcion3Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 4
                            COpcion4Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 5
                            COpcion5Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 6
                            COpcion6Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 7
                            COpcion7Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 8
                            COpcion8Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 9
                            COpcion9Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)
                        Case 10
                            COpcion10Vehi.Value = Mid(DataReader.Item("OpcionesVehi"), z, 1)

                        Case Else
                    End Select
                Next

            Catch ex As Exception
                ' The error text goes through Codificar.QuitarCambioDeLinea together with the SQL
                ' before it is put in the redirect URL. The company number is sent as ref.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & NumEmpresa.ToString & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ConsultaSQL))
            Finally
                ' Closing here frees the connection for the adapter fills that follow.
                DataReader.Close()
            End Try

            'llena el combo de Departamentos
            Try
                ' Each department's list value packs seven fields joined by '#': number,
                ' description, driver count, vehicle count, CodAccesorem, and the results of
                ' dbo.EstacionesDisponibles and dbo.EstacionesAutorizadas. For example, department
                ' 5 "VENTAS" with 3 drivers, 2 vehicles and code X starts "5#VENTAS#3#2#X#". T-SQL
                ' Str pads numbers to a fixed width, which is why each one is trimmed.
                ConsultaSQL = "Select " & vbTab & "RTrim(LTrim(Str(NumDepto)))+'#'+ RTrim(LTrim(Descripcion))+'#'+RTrim(LTrim(Str(isnull((Select Count(*) as NumConductores From TConductores Where NumDepto = TDeptos.NumDepto),0))))+'#'+ RTrim(LTrim(Str(isnull((Select Count(*) as NumVehiculos From TVehiculos Where NumDepto = TDeptos.NumDepto),0)))) " & _
"+'#'+ RTrim(LTrim(isnull(CodAccesorem,''))) +'#'+ RTrim(LTrim(dbo.EstacionesDisponibles(TDeptos.NumDepto))) " & _
"+'#'+ RTrim(Ltrim(dbo.EstacionesAutorizadas(TDeptos.NumDepto))) as Value, " & _
"Descripcion" & _
" From TDeptos Where NumEmpresa = " + NumEmpresa.ToString + _
" Order by Descripcion"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "Deptos")
                Deptos.DataTextField = "Descripcion"
                Deptos.DataValueField = "Value"
                Deptos.DataSource = MiDataSet.Tables("Deptos").DefaultView
                Deptos.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=165&ref=Numero de Empresa: " + NumEmpresa.ToString + "&error=" + Err.Description + "&sql=" + ConsultaSQL)
            End Try


            '''''Productos que ya estan Autorizados en la EMPRESA''''''
            Try
                ' Authorized products are those with a TProductosAut row whose NumRegistro is this
                ' company and whose TipoRegistro is 'e'.
                ConsultaSQL = "Select Producto, RTrim(Descripcion) as Descripcion " & _
                "From TProductos " & _
                "Where Producto in (Select Producto From TProductosAut Where NumRegistro = " + NumEmpresa.ToString + " and TipoRegistro = 'e')"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "Productos")
                ProductosAut.DataTextField = "Descripcion"
                ProductosAut.DataValueField = "Producto"
                ProductosAut.DataSource = MiDataSet.Tables("Productos").DefaultView
                ProductosAut.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=166&error=" + Err.Description + "&sql=" & ConsultaSQL)
            End Try


            '''''''''''''''''Combo de productos disponibles'''''''
            Try
                ' This is the complement of the list above, limited to Producto greater than 0. A
                ' product therefore appears in at most one of the two lists.
                ConsultaSQL = "Select Producto, RTrim(Descripcion) as Descripcion " & _
                "From TProductos Where Producto > 0 and Producto not in" & _
                "(Select Producto " & _
                "From TProductos " & _
                "Where Producto in (Select Producto From TProductosAut Where NumRegistro = " + NumEmpresa.ToString + " and TipoRegistro = 'e'))"
                MiDataAdapter.SelectCommand.CommandText = ConsultaSQL
                MiDataAdapter.Fill(MiDataSet, "TProductos")
                ProductosDisp.DataTextField = "Descripcion"
                ProductosDisp.DataValueField = "Producto"
                ProductosDisp.DataSource = MiDataSet.Tables("TProductos").DefaultView
                ProductosDisp.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=28&error=" + Err.Description + "&sql=" & ConsultaSQL)
            End Try

            Finally
            ' Runs whether or not a step redirected, so the connection is always closed.
            If conexion IsNot Nothing Then conexion.Close()
            conexion = Nothing
            End Try

        End If
    End Sub

End Class
