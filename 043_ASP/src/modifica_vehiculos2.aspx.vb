Imports System.Data.SqlClient

''' <summary>
''' Page that reviews and applies a bulk change to the vehicles of one company. Page_Load checks the
''' user's privilege, fills the lookup lists, and shows the company's current values with the
''' session choices laid over them. BtnAceptar_Click then writes only the chosen fields to the
''' vehicles in the scope picked in ChkDeptos. Session keys such as SecDespVehi, TipoSaldo or
''' HorasAut hold the new values, and the string "-1" in any of them means that field is left as it
''' is.
''' </summary>
Public Class vehiculos_modifica_vehiculos2
    Inherits System.Web.UI.Page

    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Holds the identifier returned by centro.Identificador.ObtenerIdentificador, which Page_Load
    ''' sets again on every request so the page always carries the value just computed.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' The hidden Var fields carry the hour mask, the monthly day mask and the weekly day mask to
    ''' the page. Page_Load fills them from the company row, then from the session when those fields
    ''' are being changed.
    ''' </summary>
    Protected WithEvents VarHorasAutorizadas As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents VarDiasAutorizadosMensual As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents VarDiasAutorizadosSemanal As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents CLocalizacion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents CNumVehiculo As System.Web.UI.WebControls.TextBox
    Protected WithEvents CDescripcion As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents Avance As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents CSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents CRFC As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarEmpresa As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Table2 As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents CSecDespVehi As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LSecDespVehi As System.Web.UI.WebControls.Label
    Protected WithEvents Panel1 As System.Web.UI.WebControls.Panel
    Protected WithEvents CTipoSaldo As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LTipoSaldo As System.Web.UI.WebControls.Label
    Protected WithEvents Panel2 As System.Web.UI.WebControls.Panel
    Protected WithEvents CTipoPeriodo As System.Web.UI.WebControls.DropDownList
    Protected WithEvents CCargaMaxPeriodo As System.Web.UI.WebControls.TextBox
    Protected WithEvents CUnidadDeSaldo As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LTipoPeriodo As System.Web.UI.WebControls.Label
    Protected WithEvents Panel3 As System.Web.UI.WebControls.Panel
    Protected WithEvents LCargaMax As System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Panel4 As System.Web.UI.WebControls.Panel
    Protected WithEvents LFechaCaducidad As System.Web.UI.WebControls.Label
    Protected WithEvents Panel5 As System.Web.UI.WebControls.Panel
    Protected WithEvents LOpciones As System.Web.UI.WebControls.Label
    Protected WithEvents Panel9 As System.Web.UI.WebControls.Panel
    Protected WithEvents ProductosAut As System.Web.UI.WebControls.ListBox
    Protected WithEvents Panel8 As System.Web.UI.WebControls.Panel
    Protected WithEvents ddEstadoOper As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LEstadoOper As System.Web.UI.WebControls.Label
    Protected WithEvents Panel10 As System.Web.UI.WebControls.Panel
    Protected WithEvents TodosH1 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents LHoras1 As System.Web.UI.WebControls.Label
    Protected WithEvents NingunoH1 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H11 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H12 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H13 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H14 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H15 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H16 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H17 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H18 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H19 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H110 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H111 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H112 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H113 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H114 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H115 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H116 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H117 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H118 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H119 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H120 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H121 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H122 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H123 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents H124 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents Panel7 As System.Web.UI.WebControls.Panel
    Protected WithEvents TodosM2 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents LMes2 As System.Web.UI.WebControls.Label
    Protected WithEvents NingunoM2 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M21 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M22 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M23 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M24 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M25 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M26 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M27 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M28 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M29 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M210 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M211 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M212 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M213 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M214 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M215 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M216 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M217 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M218 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M219 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M220 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M221 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M222 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M223 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M224 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M225 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M226 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M227 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M228 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M229 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M230 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents M231 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents TodosS2 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents LSemana2 As System.Web.UI.WebControls.Label
    Protected WithEvents NingunoS2 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S21 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S22 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S23 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S24 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S25 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S26 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents S27 As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents LDiasAutorizados As System.Web.UI.WebControls.Label
    Protected WithEvents Panel6 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Scope selector, read by its value: 1 updates every vehicle of the company, 2 only those in
    ''' the departments selected in Deptos, 3 only the vehicles selected in Vehiculos.
    ''' </summary>
    Protected WithEvents ChkDeptos As System.Web.UI.WebControls.RadioButtonList
    ''' <summary>
    ''' Filled with the company's departments and valued by NumDepto; BtnAceptar_Click joins the
    ''' selected values into a comma list.
    ''' </summary>
    Protected WithEvents Deptos As System.Web.UI.WebControls.ListBox
    Protected WithEvents PanelDeptos As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Filled with the company's vehicles, each shown as department-plates-description and valued
    ''' by NumVehiculo.
    ''' </summary>
    Protected WithEvents Vehiculos As System.Web.UI.WebControls.ListBox
    Protected WithEvents PanelVehiculos As System.Web.UI.WebControls.Panel
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' The identifier refresh and permission check run before the IsPostBack test, so a postback
    ''' from BtnAceptar or ChkDeptos is also turned away if the privilege has been lost. Only the
    ''' first load queries the database to fill the lists and labels.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Both session values are recomputed on each request from the client address, the
            ' session and the posted idenvalidar2. Any exception sends the user to the error page
            ' with code 1100 and the exception text.
            Session("CadenaLID") = centro.Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = centro.Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim sql As String
        Dim objClassSelvoto As New centro.ClassSelvoto

        ' Checks privilege 32 for the current identifier. Result 1 lets the page continue and 0 is
        ' reported as a database failure. Results -1 (no privilege) and 2 (suspended user) return
        ' to selvoto.asp with the messages placed in Session.
        Select Case objClassSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Modificacion Masiva de Vehiculos"
                Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = objClassSelvoto.SobreNombre
                CNumUsuario.Text = CStr(objClassSelvoto.NumUsuario)
                Titulo.Text = "Modificacion Masiva de Vehiculos"
                ' The change-company button goes back to the company listing with the same
                ' opcion=32&M=1 that BtnAceptar_Click redirects to after saving.
                BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1';"
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then

            ' One connection and one SqlCommand serve every query below. Each reader is closed
            ' before the next ExecuteReader, because the shared connection is used for one reader
            ' at a time.
            Dim objCommand As New SqlCommand
            Dim Conexion As SqlConnection
            Dim objDataReader As SqlDataReader
            Dim ConexionBD As String = Application("Conexion")

            Try
                Conexion = New SqlConnection(ConexionBD)
                Conexion.Open()
                objCommand.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try

            Try
                ' Loads dispatch sequences whose description starts with VEHIC. Selecting index 1
                ' is only a starting choice; the company's SecDespVehi replaces it further down.
                sql = "Select * From TTSecDespacho Where Descripcion like 'VEHIC%'"
                objCommand.CommandText = sql
                objDataReader = objCommand.ExecuteReader()
                CSecDespVehi.DataTextField = "Descripcion"
                CSecDespVehi.DataValueField = "SecDespacho"
                CSecDespVehi.DataSource = objDataReader
                CSecDespVehi.DataBind()
                CSecDespVehi.SelectedIndex = 1
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=23&ref=Secuencia de Despacho en Conductores&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Descriptions are trimmed on both sides in SQL so the list shows them without
                ' padding.
                sql = "Select EstadoOper, RTrim(LTrim(Descripcion)) as Descripcion From TTEstadoOper"
                objCommand.CommandText = sql
                objDataReader = objCommand.ExecuteReader()
                ddEstadoOper.DataSource = objDataReader
                ddEstadoOper.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=22&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                sql = "Select * From TTipoPeriodo"
                objCommand.CommandText = sql
                objDataReader = objCommand.ExecuteReader()
                CTipoPeriodo.DataTextField = "Descripcion"
                CTipoPeriodo.DataValueField = "TipoPeriodo"
                CTipoPeriodo.DataSource = objDataReader
                CTipoPeriodo.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=25&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                sql = "Select * From TTUnidadDeSaldo"
                objCommand.CommandText = sql
                objDataReader = objCommand.ExecuteReader()
                CUnidadDeSaldo.DataTextField = "Descripcion"
                CUnidadDeSaldo.DataValueField = "UnidadDeSaldo"
                CUnidadDeSaldo.DataSource = objDataReader
                CUnidadDeSaldo.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=26&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                sql = "Select * From TTipoSaldo"
                objCommand.CommandText = sql
                objDataReader = objCommand.ExecuteReader()
                CTipoSaldo.DataTextField = "Descripcion"
                CTipoSaldo.DataValueField = "TipoSaldo"
                CTipoSaldo.DataSource = objDataReader
                CTipoSaldo.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=27&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Clearing the parameters before each parameterized query keeps values from one
                ' query out of the next on the shared command.
                sql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa order By Descripcion"
                objCommand.CommandText = sql
                objCommand.Parameters.Clear()
                objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa").ToString())
                objDataReader = objCommand.ExecuteReader()
                Deptos.DataTextField = "Descripcion"
                Deptos.DataValueField = "NumDepto"
                Deptos.DataSource = objDataReader
                Deptos.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Each vehicle's text joins department, plates and vehicle description with
                ' hyphens, for example "Norte-ABC123-Camion". Rows are ordered by department, then
                ' plates, and only rows whose NumDepto matches a department appear.
                sql = "Select NumVehiculo, Descripcion=TDeptos.Descripcion+'-'+Placas+'-'+TVehiculos.Descripcion From TVehiculos, TDeptos Where TVehiculos.NumDepto = TDeptos.NumDepto and TVehiculos.NumEmpresa = @NumEmpresa Order By TDeptos.Descripcion, Placas"
                objCommand.CommandText = sql
                objCommand.Parameters.Clear()
                objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa").ToString())
                objDataReader = objCommand.ExecuteReader()
                Vehiculos.DataTextField = "Descripcion"
                Vehiculos.DataValueField = "NumVehiculo"
                Vehiculos.DataSource = objDataReader
                Vehiculos.DataBind()
                objDataReader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Reads the company row once. Its settings are the defaults shown for each field
                ' before the session values below override them.
                sql = "Select * From TEmpresas Where NumEmpresa = @NumEmpresa"
                objCommand.CommandText = sql
                objCommand.Parameters.Clear()
                objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa"))
                objDataReader = objCommand.ExecuteReader()
                ' The result of Read is not checked. If no company row matches, reading Item
                ' throws and the Catch redirects with err=160 and the company number.
                objDataReader.Read()

                CNumEmpresa.Text = objDataReader.Item("NumEmpresa")
                CRazonSocial.Text = objDataReader.Item("RazonSocial")
                CSiglas.Text = objDataReader.Item("Siglas")
                CRFC.Text = objDataReader.Item("RFC")

                ' IndexOf(FindByValue(...)) selects the item whose value equals the stored code.
                ' If none matches, FindByValue gives Nothing and the index becomes -1;
                ' SelectedItem.Text on the next line then throws into the same Catch.
                CSecDespVehi.SelectedIndex = CSecDespVehi.Items.IndexOf(CSecDespVehi.Items.FindByValue(objDataReader.Item("SecDespVehi")))
                LSecDespVehi.Text = CSecDespVehi.SelectedItem.Text

                CCargaMaxPeriodo.Text = CStr(objDataReader.Item("CargaMaxPeriodo"))
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(objDataReader.Item("TipoPeriodo")))
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(objDataReader.Item("UnidadDeSaldo")))
                ' The summary reads as period, maximum load and unit. For example, period text
                ' "Semanal", load 500 and unit "Litros" show "Semanal 500 Litros".
                LTipoPeriodo.Text = CTipoPeriodo.SelectedItem.Text & " " & CCargaMaxPeriodo.Text & " " & CUnidadDeSaldo.SelectedItem.Text

                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(objDataReader.Item("TipoSaldo")))
                LTipoSaldo.Text = CTipoSaldo.SelectedItem.Text

                ' Shown as a short date in the server's current culture.
                LFechaCaducidad.Text = FormatDateTime(objDataReader.Item("FechaCaducidad"), DateFormat.ShortDate)
                LCargaMax.Text = CStr(objDataReader.Item("CargaMaxpVenta"))

                ' The monthly and weekly day masks are handled as a pair. If the monthly mask is
                ' all zeros, only the weekly one is copied; if the weekly mask is all zeros, only
                ' the monthly one is copied. In both cases the other field gets its all-zero
                ' string, and when neither is all zeros both are copied.
                If objDataReader.Item("DiasAut") = "0000000000000000000000000000000" Then
                    VarDiasAutorizadosSemanal.Value = CStr(objDataReader.Item("DiasAutSem"))
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                ElseIf objDataReader.Item("DiasAutSem") = "0000000" Then
                    VarDiasAutorizadosMensual.Value = CStr(objDataReader.Item("DiasAut"))
                    VarDiasAutorizadosSemanal.Value = "0000000"
                Else
                    VarDiasAutorizadosSemanal.Value = CStr(objDataReader.Item("DiasAutSem"))
                    VarDiasAutorizadosMensual.Value = CStr(objDataReader.Item("DiasAut"))
                End If

                VarHorasAutorizadas.Value = CStr(objDataReader.Item("HorasAut"))
                objDataReader.Close()

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + Request("NumEmpresa") + "&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Session ProductosAut holds a comma list of product codes, or "-2". For a list,
                ' AgregarParametrosLista turns each code into its own parameter and the matching
                ' product descriptions fill the ProductosAut list. Any error here is swallowed,
                ' which leaves the list empty.
                If Session("ProductosAut") <> "-2" Then
                    objCommand.Parameters.Clear()
                    sql = "Select Descripcion, Producto From TProductos " & "Where Producto in (" + AgregarParametrosLista(objCommand, "Prod", Session("ProductosAut")) + ")"
                    objCommand.CommandText = sql
                    objDataReader = objCommand.ExecuteReader()
                    ProductosAut.DataTextField = "Descripcion"
                    ProductosAut.DataValueField = "Producto"
                    ProductosAut.DataSource = objDataReader
                    ProductosAut.DataBind()
                    objDataReader.Close()
                End If
            Catch

            End Try

            ' The connection can be closed here because the session overrides below only use lists
            ' that are already bound.
            Conexion.Close()
            Conexion = Nothing

            ' From here on, each session value other than "-1" replaces the company default in its
            ' label and makes its panel visible. These are the same conditions under which
            ' BtnAceptar_Click adds each field to the update.
            If Session("SecDespVehi") <> "-1" Then
                CSecDespVehi.SelectedIndex = CSecDespVehi.Items.IndexOf(CSecDespVehi.Items.FindByValue(Session("SecDespVehi")))
                LSecDespVehi.Text = CSecDespVehi.SelectedItem.Text
                Panel1.Visible = True
            End If

            If Session("TipoSaldo") <> "-1" Then
                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(Session("TipoSaldo")))
                LTipoSaldo.Text = CTipoSaldo.SelectedItem.Text
                Panel2.Visible = True
            End If

            ' Period, maximum load and unit move together under the single TipoPeriodo flag, just
            ' as they do in the update.
            If Session("TipoPeriodo") <> "-1" Then
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(Session("TipoPeriodo")))
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(Session("UnidadDeSaldo")))
                CCargaMaxPeriodo.Text = Session("CargaMaxPeriodo")
                LTipoPeriodo.Text = CTipoPeriodo.SelectedItem.Text & " " & CCargaMaxPeriodo.Text & " " & CUnidadDeSaldo.SelectedItem.Text
                Panel3.Visible = True
            End If

            If Session("CargaMax") <> "-1" Then
                LCargaMax.Text = Session("CargaMax")
                Panel4.Visible = True
            End If

            If Session("FechaCaducidad") <> "-1" Then
                LFechaCaducidad.Text = Session("FechaCaducidad")
                Panel5.Visible = True
            End If

            ' A weekly mask of "0000000" means the days are chosen by month: the emitted script
            ' calls ver('TDiasAutorizados',1) and the monthly mask is used. Any other weekly mask
            ' calls ver with 2 and sets the monthly mask to all zeros.
            If Session("DiasAutSem") <> "-1" Then
                Panel6.Visible = True
                If Session("DiasAutSem") = "0000000" Then
                    LDiasAutorizados.Text = "<script>ver('TDiasAutorizados',1);</script>"
                    VarDiasAutorizadosMensual.Value = Session("DiasAut")
                    VarDiasAutorizadosSemanal.Value = "0000000"
                Else
                    LDiasAutorizados.Text = "<script>ver('TDiasAutorizados',2);</script>"
                    VarDiasAutorizadosSemanal.Value = Session("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                End If
            End If

            ' The hour mask from the session replaces the company's HorasAut value read above.
            If Session("HorasAut") <> "-1" Then
                VarHorasAutorizadas.Value = Session("HorasAut")
                Panel7.Visible = True
            End If

            ' The Catch still shows the products panel if the comparison itself throws.
            Try
                If Session("ProductosAut") <> "-1" Then
                    Panel8.Visible = True
                End If
            Catch NoProductos As Exception
                Panel8.Visible = True
            End Try

            ' Opciones is shown in the label as the raw session text.
            If Session("Opciones") <> "-1" Then
                Panel9.Visible = True
                LOpciones.Text = Session("Opciones")
            End If

            If Session("EstadoOper") <> "-1" Then
                Panel10.Visible = True
                ddEstadoOper.SelectedIndex = ddEstadoOper.Items.IndexOf(ddEstadoOper.Items.FindByValue(Session("EstadoOper")))
                LEstadoOper.Text = ddEstadoOper.SelectedItem.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the list that matches the scope: neither list for 1, Deptos for 2 and Vehiculos for 3.
    ''' The same values choose the WHERE clause in BtnAceptar_Click.
    ''' </summary>
    Protected Sub ChkDeptos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDeptos.SelectedIndexChanged
        Select Case ChkDeptos.SelectedItem.Value
            Case 1
                PanelDeptos.Visible = False
                PanelVehiculos.Visible = False
            Case 2
                PanelDeptos.Visible = True
                PanelVehiculos.Visible = False
            Case 3
                PanelDeptos.Visible = False
                PanelVehiculos.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Builds one SQL batch, an UPDATE of TVehiculos plus optional DELETE and INSERT of product
    ''' authorizations, and runs it with a single ExecuteNonQuery. On success it returns to the
    ''' company listing.
    ''' </summary>
    Protected Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim ListaDeptos As String = ""
        Dim I As Integer

        ' Joins the selected department values with commas: selecting 4 and 7 gives "4,7", and
        ' selecting nothing gives "".
        For I = 0 To (Deptos.Items.Count - 1)
            If Deptos.Items.Item(I).Selected Then
                If ListaDeptos <> "" Then ListaDeptos = ListaDeptos & ","
                ListaDeptos = ListaDeptos & Deptos.Items.Item(I).Value
            End If
        Next I

        Dim ListaVehiculos As String = ""

        ' Builds the NumVehiculo list the same way; it is used when the scope is 3.
        For I = 0 To (Vehiculos.Items.Count - 1)
            If Vehiculos.Items.Item(I).Selected Then
                If ListaVehiculos <> "" Then ListaVehiculos = ListaVehiculos & ","
                ListaVehiculos = ListaVehiculos & Vehiculos.Items.Item(I).Value
            End If
        Next I

        Dim objCommand As New SqlCommand
        Dim Conexion As SqlConnection
        Dim ConexionBD As String = Application("Conexion")
        Dim sql As String = ""
        Dim Donde As String = ""

        Try
            Conexion = New SqlConnection(ConexionBD)
            Conexion.Open()
            objCommand.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try

            ' Set Dateformat dmy makes SQL Server read the FechaCaducidad string as
            ' day/month/year. The assignment Identificador = Identificador gives the SET clause a
            ' first item, so every optional field below can be appended with a leading comma.
            sql = "Set Dateformat dmy Update TVehiculos Set Identificador = Identificador "

            ' Each field is added only when its session value is not "-1". Its value goes in as a
            ' named parameter rather than as text in the SQL.
            If Session("SecDespVehi") <> "-1" Then
                sql = sql & ", SecDespacho = @SecDespVehi"
                objCommand.Parameters.AddWithValue("@SecDespVehi", Session("SecDespVehi").ToString())
            End If

            If Session("TipoSaldo") <> "-1" Then
                sql = sql & ", TipoSaldo = @TipoSaldo"
                objCommand.Parameters.AddWithValue("@TipoSaldo", Session("TipoSaldo").ToString())
            End If

            ' Period, maximum load per period and unit are written together under the one
            ' TipoPeriodo flag.
            If Session("TipoPeriodo") <> "-1" Then
                sql = sql & ", TipoPeriodo = @TipoPeriodo"
                objCommand.Parameters.AddWithValue("@TipoPeriodo", Session("TipoPeriodo").ToString())
                sql = sql & ", CargaMaxPeriodo = @CargaMaxPeriodo"
                objCommand.Parameters.AddWithValue("@CargaMaxPeriodo", Session("CargaMaxPeriodo").ToString())
                sql = sql & ", UnidadDeSaldo = @UnidadDeSaldo"
                objCommand.Parameters.AddWithValue("@UnidadDeSaldo", Session("UnidadDeSaldo").ToString())
            End If

            If Session("CargaMax") <> "-1" Then
                sql = sql & ", CargaMax = @CargaMax"
                objCommand.Parameters.AddWithValue("@CargaMax", Session("CargaMax").ToString())
            End If

            If Session("FechaCaducidad") <> "-1" Then
                sql = sql & ", FechaCaducidad = @FechaCaducidad"
                objCommand.Parameters.AddWithValue("@FechaCaducidad", Session("FechaCaducidad").ToString())
            End If

            ' Both day masks are written together, so switching between weekly and monthly also
            ' overwrites the other mask with the value from the session.
            If Session("DiasAutSem") <> "-1" Then
                sql = sql & ", DiasAutSem = @DiasAutSem"
                objCommand.Parameters.AddWithValue("@DiasAutSem", Session("DiasAutSem").ToString())
                sql = sql & ", DiasAut = @DiasAut"
                objCommand.Parameters.AddWithValue("@DiasAut", Session("DiasAut").ToString())
            End If

            If Session("HorasAut") <> "-1" Then
                sql = sql & ", HorasAut = @HorasAut"
                objCommand.Parameters.AddWithValue("@HorasAut", Session("HorasAut").ToString())
            End If

            If Session("Opciones") <> "-1" Then
                sql = sql & ", Opciones = @Opciones"
                objCommand.Parameters.AddWithValue("@Opciones", Session("Opciones").ToString())
            End If

            If Session("EstadoOper") <> "-1" Then
                sql = sql & ", EstadoOper = @EstadoOper"
                objCommand.Parameters.AddWithValue("@EstadoOper", Session("EstadoOper").ToString())
            End If

            ' NumEmpresa limits every scope. Scopes 2 and 3 add an IN list with one parameter per
            ' selected department or vehicle, named @Depto0, @Depto1… or @Vehi0, @Vehi1… by
            ' AgregarParametrosLista.
            Select Case ChkDeptos.SelectedItem.Value

                Case 1
                    Donde = " Where NumEmpresa = @NumEmpresa"
                    objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa").ToString())
                Case 2
                    Donde = " Where NumEmpresa = @NumEmpresa" & " and  NumDepto in (" & AgregarParametrosLista(objCommand, "Depto", ListaDeptos) & ")"
                    objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa").ToString())
                Case 3
                    Donde = " Where NumEmpresa = @NumEmpresa" & " and  NumVehiculo in (" & AgregarParametrosLista(objCommand, "Vehi", ListaVehiculos) & ")"
                    objCommand.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa").ToString())
            End Select
            ' Donde is kept in its own variable because the product statements reuse it. All three
            ' statements in the batch share the same named parameters.
            sql = sql & Donde

            ' "-1" leaves product authorizations untouched. Any other value first deletes the 'v'
            ' rows of every vehicle in scope, and "-2" stops there, which clears them. A product
            ' list then inserts one row per vehicle and product, so 3 vehicles and 2 listed
            ' products give 6 rows.
            If Session("ProductosAut") <> "-1" Then
                sql = sql & " Delete TProductosAut Where TipoRegistro = 'v' and NumRegistro in (Select NumVehiculo From TVehiculos" & Donde & ")"
                ' The @Prod parameters are added after the scope parameters. The prefixes Depto,
                ' Vehi and Prod keep their names apart from each other and from @NumEmpresa.
                If Session("ProductosAut") <> "-2" Then sql = sql & " Insert Into TProductosAut Select 'v', NumVehiculo, Producto From TVehiculos, TProductos" & Donde & " and Producto in (" & AgregarParametrosLista(objCommand, "Prod", Session("ProductosAut")) & ")"
            End If

            objCommand.CommandText = sql
            ' The whole batch runs at once. An error in any statement goes to the error page along
            ' with the SQL text.
            objCommand.ExecuteNonQuery()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + sql)
        End Try

        Conexion.Close()
        Conexion = Nothing

        ' Redirect ends the request and returns to the listing used by the change-company button.
        Response.Redirect("/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1")

    End Sub

    Private Function AgregarParametrosLista(ByVal cmd As SqlCommand, ByVal prefijo As String, ByVal lista As String) As String
        If lista = "" Then Return ""
        Dim valores() As String = lista.Split(","c)
        Dim nombres As String = ""
        Dim J As Integer
        For J = 0 To valores.Length - 1
            Dim nombre As String = "@" & prefijo & J.ToString()
            cmd.Parameters.AddWithValue(nombre, valores(J).Trim())
            If nombres <> "" Then nombres = nombres & ","
            nombres = nombres & nombre
        Next J
        Return nombres
    End Function

End Class
