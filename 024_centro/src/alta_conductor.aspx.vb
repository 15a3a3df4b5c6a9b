Imports System.Data.SqlClient
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Public Class alta_conductor
    Inherits System.Web.UI.Page

    Protected WithEvents idenvalidar As HtmlInputHidden
    Protected WithEvents idenvalidar2 As HtmlInputHidden
    Protected WithEvents ad As HtmlInputHidden
    Protected WithEvents na As HtmlInputHidden
    Protected WithEvents ur As HtmlInputHidden
    Protected WithEvents adaptador As HtmlInputHidden
    Protected WithEvents opcion As HtmlInputHidden
    Protected WithEvents Titulo As Label
    Protected WithEvents VarHorasAutorizadas As HtmlInputHidden
    Protected WithEvents VarDiasAutorizadosMensual As HtmlInputHidden
    Protected WithEvents VarDiasAutorizadosSemanal As HtmlInputHidden
    Protected WithEvents VarDiasFacturacionMensual As HtmlInputHidden
    Protected WithEvents VarDiasFacturacionSemanal As HtmlInputHidden
    Protected WithEvents CNumEmpresa As TextBox
    Protected WithEvents CProducto As TextBox
    Protected WithEvents CNumUsuario As TextBox
    Protected WithEvents LUsuario As Label
    Protected WithEvents CIdentificador As TextBox
    Protected WithEvents VIdentificador As RequiredFieldValidator
    Protected WithEvents REIdentificador As RegularExpressionValidator
    Protected WithEvents BtnLeer As Button
    Protected WithEvents CEstadoOper As DropDownList
    Protected WithEvents CNombre As TextBox
    Protected WithEvents VNombre As RequiredFieldValidator
    Protected WithEvents RENombre As RegularExpressionValidator
    Protected WithEvents CSobreNombre As TextBox
    Protected WithEvents VSobreNombre As RequiredFieldValidator
    Protected WithEvents RESobreNombre As RegularExpressionValidator
    Protected WithEvents CDepto As DropDownList
    Protected WithEvents COpcion1Cond As HtmlInputText
    Protected WithEvents COpcion3Cond As HtmlInputText
    Protected WithEvents COpcion5Cond As HtmlInputText
    Protected WithEvents COpcion7Cond As HtmlInputText
    Protected WithEvents COpcion9Cond As HtmlInputText
    Protected WithEvents COpcion2Cond As HtmlInputText
    Protected WithEvents COpcion4Cond As HtmlInputText
    Protected WithEvents COpcion6Cond As HtmlInputText
    Protected WithEvents COpcion8Cond As HtmlInputText
    Protected WithEvents COpcion10Cond As HtmlInputText
    Protected WithEvents CSecDespCond As DropDownList
    Protected WithEvents CTipoSaldo As DropDownList
    Protected WithEvents CTipoPeriodo As DropDownList
    Protected WithEvents CCargaMaxPeriodo As TextBox
    Protected WithEvents CUnidadDeSaldo As DropDownList
    Protected WithEvents VCargaMaxPeriodo As RequiredFieldValidator
    Protected WithEvents RECargaMaxPeriodo As RangeValidator
    Protected WithEvents CPresupuestoManual As TextBox
    Protected WithEvents TUnidadDeSaldo2 As TextBox
    Protected WithEvents CCreditoMax As TextBox
    Protected WithEvents TUnidadDeSaldo1 As TextBox
    Protected WithEvents CCargaMax As TextBox
    Protected WithEvents Litros As TextBox
    Protected WithEvents VCargaMax As RequiredFieldValidator
    Protected WithEvents RECargaMax As RangeValidator
    Protected WithEvents CFechaCaducidad As HtmlInputText
    Protected WithEvents VFechaCaducidad As RequiredFieldValidator
    Protected WithEvents REFechaCaducidad As CompareValidator
    Protected WithEvents RadioDiasAutorizados1 As HtmlInputRadioButton
    Protected WithEvents RadioDiasAutorizados2 As HtmlInputRadioButton
    Protected WithEvents BtnDiasAutorizados As HtmlInputButton
    Protected WithEvents BtnHorasAutorizadas As HtmlInputButton
    Protected WithEvents BtnProductosAutorizados As HtmlInputButton
    Protected WithEvents DiasAutorizados As TextBox
    Protected WithEvents TodosS2 As HtmlInputCheckBox
    Protected WithEvents LSemana2 As Label
    Protected WithEvents NingunoS2 As HtmlInputCheckBox
    Protected WithEvents S21 As HtmlInputCheckBox
    Protected WithEvents S22 As HtmlInputCheckBox
    Protected WithEvents S23 As HtmlInputCheckBox
    Protected WithEvents S24 As HtmlInputCheckBox
    Protected WithEvents S25 As HtmlInputCheckBox
    Protected WithEvents S26 As HtmlInputCheckBox
    Protected WithEvents S27 As HtmlInputCheckBox
    Protected WithEvents TodosM2 As HtmlInputCheckBox
    Protected WithEvents LMes2 As Label
    Protected WithEvents NingunoM2 As HtmlInputCheckBox
    Protected WithEvents M21 As HtmlInputCheckBox
    Protected WithEvents M22 As HtmlInputCheckBox
    Protected WithEvents M23 As HtmlInputCheckBox
    Protected WithEvents M24 As HtmlInputCheckBox
    Protected WithEvents M25 As HtmlInputCheckBox
    Protected WithEvents M26 As HtmlInputCheckBox
    Protected WithEvents M27 As HtmlInputCheckBox
    Protected WithEvents M28 As HtmlInputCheckBox
    Protected WithEvents M29 As HtmlInputCheckBox
    Protected WithEvents M210 As HtmlInputCheckBox
    Protected WithEvents M211 As HtmlInputCheckBox
    Protected WithEvents M212 As HtmlInputCheckBox
    Protected WithEvents M213 As HtmlInputCheckBox
    Protected WithEvents M214 As HtmlInputCheckBox
    Protected WithEvents M215 As HtmlInputCheckBox
    Protected WithEvents M216 As HtmlInputCheckBox
    Protected WithEvents M217 As HtmlInputCheckBox
    Protected WithEvents M218 As HtmlInputCheckBox
    Protected WithEvents M219 As HtmlInputCheckBox
    Protected WithEvents M220 As HtmlInputCheckBox
    Protected WithEvents M221 As HtmlInputCheckBox
    Protected WithEvents M222 As HtmlInputCheckBox
    Protected WithEvents M223 As HtmlInputCheckBox
    Protected WithEvents M224 As HtmlInputCheckBox
    Protected WithEvents M225 As HtmlInputCheckBox
    Protected WithEvents M226 As HtmlInputCheckBox
    Protected WithEvents M227 As HtmlInputCheckBox
    Protected WithEvents M228 As HtmlInputCheckBox
    Protected WithEvents M229 As HtmlInputCheckBox
    Protected WithEvents M230 As HtmlInputCheckBox
    Protected WithEvents M231 As HtmlInputCheckBox
    Protected WithEvents ProductosDisp As HtmlSelect
    Protected WithEvents ProductosAut As HtmlSelect
    Protected WithEvents TodosH1 As HtmlInputCheckBox
    Protected WithEvents LHoras1 As Label
    Protected WithEvents NingunoH1 As HtmlInputCheckBox
    Protected WithEvents H11 As HtmlInputCheckBox
    Protected WithEvents H12 As HtmlInputCheckBox
    Protected WithEvents H13 As HtmlInputCheckBox
    Protected WithEvents H14 As HtmlInputCheckBox
    Protected WithEvents H15 As HtmlInputCheckBox
    Protected WithEvents H16 As HtmlInputCheckBox
    Protected WithEvents H17 As HtmlInputCheckBox
    Protected WithEvents H18 As HtmlInputCheckBox
    Protected WithEvents H19 As HtmlInputCheckBox
    Protected WithEvents H110 As HtmlInputCheckBox
    Protected WithEvents H111 As HtmlInputCheckBox
    Protected WithEvents H112 As HtmlInputCheckBox
    Protected WithEvents H113 As HtmlInputCheckBox
    Protected WithEvents H114 As HtmlInputCheckBox
    Protected WithEvents H115 As HtmlInputCheckBox
    Protected WithEvents H116 As HtmlInputCheckBox
    Protected WithEvents H117 As HtmlInputCheckBox
    Protected WithEvents H118 As HtmlInputCheckBox
    Protected WithEvents H119 As HtmlInputCheckBox
    Protected WithEvents H120 As HtmlInputCheckBox
    Protected WithEvents H121 As HtmlInputCheckBox
    Protected WithEvents H122 As HtmlInputCheckBox
    Protected WithEvents H123 As HtmlInputCheckBox
    Protected WithEvents H124 As HtmlInputCheckBox
    Protected WithEvents BtnAceptar As Button
    Protected WithEvents BtnCancelar As HtmlInputButton
    Protected WithEvents forma As HtmlForm
    Protected WithEvents CIdentificadorAnt As HtmlInputHidden
    Protected WithEvents CLocalizacion As HtmlInputHidden

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region


    ''' <summary>
    ''' Runs on every request, postbacks included, so the identifier refresh and the permission
    ''' check always happen before any button handler. The lookup lists and company defaults load
    ''' only on the first request; on postback the controls keep their values through view state.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Dim daCmd As SqlDataAdapter
        Dim sqlCnx As SqlConnection
        Dim sdrCmd As SqlDataReader
        Dim sSql As String
        Dim CnxApp As String

        Try
            ' The client's remote address is turned into a string and kept in the session again on
            ' each request.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The session identifier is rebuilt from the current session value and the posted
            ' idenvalidar2 field, with mode 1. The result replaces the session value and is copied
            ' into the hidden field, so the next postback and the cancel link carry the current
            ' value.
            Session("idenvalidar") = _
                Identificador.ObtenerIdentificador(Application("Conexion"), _
                Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure here sends the browser to the configured error page. The single-argument
            ' Response.Redirect ends the request, so the rest of the method does not run.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        ' One command and one DataSet serve the whole first load. Each list fills its own named
        ' table in dsSet, so the names must stay distinct.
        Dim sdrCmd2 As SqlCommand = New SqlCommand
        Dim dsSet As DataSet = New DataSet
        CnxApp = Application("Conexion")

        ' The company number comes from the query string on every request. Every company-scoped
        ' query below binds it as @NumEmpresa.
        CNumEmpresa.Text = Request("NumEmpresa")
        Try
            ' The connection stays open for the whole method and is closed at its end. Every
            ' redirect branch closes it first, because the redirect stops execution.
            sqlCnx = New SqlConnection(CnxApp)
            sqlCnx.Open()
            sdrCmd2.Connection = sqlCnx
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sSql)
        End Try

        Dim Sesion As New ClassSelvoto
        ' The check is made against privilege 32 for the current session identifier. Only case 1
        ' lets the page continue with the user's nickname and number filled in; the other listed
        ' cases close the connection and redirect.
        Select Case Sesion.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
            Case 0
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1  'Usuario No Tiene Privilegios para esta Pagina
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta de Conductor"
                Session("mensaje3") = "Opcion: Editar Conductor/Veh&iacute;culo"
                Session("mensaje4") = ""
                sqlCnx.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1  'Usuario Autorizado
                LUsuario.Text = Sesion.SobreNombre
                CNumUsuario.Text = Sesion.NumUsuario
            Case 2  'Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                sqlCnx.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Try
                sSql = "Select EstadoOper, RTrim(LTrim(Descripcion)) as Descripcion From TTEstadoOper"
                ' This adapter is created here and then reused by the next four lookups, which
                ' only change its command text. Moving or removing this block would leave daCmd
                ' Nothing for them.
                daCmd = New SqlDataAdapter(sSql, sqlCnx)
                daCmd.Fill(dsSet, "TTEstadoOper")
                CEstadoOper.DataSource = dsSet.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
                ' The default status is chosen by its display text. If no item reads "ACTIVO",
                ' IndexOf returns -1 and no explicit selection is made.
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByText("ACTIVO"))
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=22&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Combo Deptos
            Try
                sSql = "Select * From TDeptos Where NumEmpresa = @NumEmpresa"
                daCmd.SelectCommand.CommandText = sSql
                ' This parameter stays on the adapter's command for the following lookups. Queries
                ' that do not mention @NumEmpresa simply carry it unused.
                daCmd.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                daCmd.Fill(dsSet, "TDeptos")
                CDepto.DataSource = dsSet.Tables("TDeptos").DefaultView
                CDepto.DataBind()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Combo TTSecDespacho
            Try
                sSql = "Select * From TTSecDespacho Where Descripcion like 'CONDUCTOR%'"
                daCmd.SelectCommand.CommandText = sSql
                daCmd.Fill(dsSet, "TTSecDespachoCon")
                CSecDespCond.DataSource = dsSet.Tables("TTSecDespachoCon").DefaultView
                CSecDespCond.DataBind()
                ' Index 1 is only a provisional pick; it is overwritten by the company default. If
                ' the query returns fewer than two rows, this assignment throws and the page
                ' redirects with code 23.
                CSecDespCond.SelectedIndex = 1
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=23&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Combo Tipos Periodo
            Try
                sSql = "Select * From TTipoPeriodo"
                daCmd.SelectCommand.CommandText = sSql
                daCmd.Fill(dsSet, "TTipoPeriodo")
                CTipoPeriodo.DataSource = dsSet.Tables("TTipoPeriodo").DefaultView
                CTipoPeriodo.DataBind()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=25&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Combo Unidad De Saldo
            Try
                sSql = "Select * From TTUnidadDeSaldo"
                daCmd.SelectCommand.CommandText = sSql
                daCmd.Fill(dsSet, "TTUnidadDeSaldo")
                CUnidadDeSaldo.DataSource = dsSet.Tables("TTUnidadDeSaldo").DefaultView
                CUnidadDeSaldo.DataBind()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=26&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Combo Tipo Saldo
            Try
                sSql = "Select * From TTipoSaldo"
                daCmd.SelectCommand.CommandText = sSql
                daCmd.Fill(dsSet, "TTipoSaldo")
                CTipoSaldo.DataSource = dsSet.Tables("TTipoSaldo").DefaultView
                CTipoSaldo.DataBind()
                CTipoSaldo.Attributes("onchange") = "tipo_saldo(document.forma.CTipoPeriodo,document.forma.CCargaMaxPeriodo," & _
                    "document.forma.CUnidadDeSaldo,document.forma.CCreditoMax,document.forma.CTipoSaldo.value);"
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=27&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'Valores Default de TEMpresas
            Try
                sSql = "Select SecDespCond, TipoPeriodo, CargaMaxPeriodo, UnidadDeSaldo, CargaMaxpVenta, FechaCaducidad, TipoSaldo, " & _
                    "DiasAutSem, DiasAut, HorasAut, OpcionesCond From TEmpresas Where NumEmpresa = @NumEmpresa"
                ' The reader runs on sdrCmd2, which keeps the @NumEmpresa parameter added here.
                ' The product-price query below reuses that parameter without adding it again.
                sdrCmd2.CommandText = sSql
                sdrCmd2.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                sdrCmd = sdrCmd2.ExecuteReader()
                ' If the company has no row, Read returns False and the first column access
                ' throws. That sends the browser to the error page with code 169.
                sdrCmd.Read()
                CSecDespCond.SelectedIndex = CSecDespCond.Items.IndexOf(CSecDespCond.Items.FindByValue(sdrCmd("SecDespCond")))
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(sdrCmd("TipoPeriodo")))
                ' The period limit is shown rounded to two decimals, so 1500.456 appears as
                ' "1500.46".
                CCargaMaxPeriodo.Text = Math.Round(sdrCmd("CargaMaxPeriodo"), 2)
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(sdrCmd("UnidadDeSaldo")))
                ' Both read-only unit boxes echo the text of the unit just selected, so they must
                ' be set after CUnidadDeSaldo.
                TUnidadDeSaldo1.Text = CUnidadDeSaldo.SelectedItem.Text
                TUnidadDeSaldo2.Text = CUnidadDeSaldo.SelectedItem.Text
                CCargaMax.Text = sdrCmd("CargaMaxpVenta")
                ' The date is formatted with the server culture's short date. The insert later
                ' runs under SET DATEFORMAT dmy, so this text is read back as day, month, year.
                CFechaCaducidad.Value = FormatDateTime(sdrCmd("FechaCaducidad"), DateFormat.ShortDate)
                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(sdrCmd("TipoSaldo")))
                VarDiasAutorizadosSemanal.Value = sdrCmd("DiasAutSem")
                VarDiasAutorizadosMensual.Value = sdrCmd("DiasAut")
                ' The mode is chosen from the stored patterns. An all-zero weekly pattern gives
                ' monthly mode (31 days, first radio). Otherwise an all-zero monthly pattern gives
                ' weekly mode (7 days, second radio). Any other pair shows the combined caption
                ' with 7 and leaves both radios as rendered.
                If VarDiasAutorizadosSemanal.Value = "0000000" Then
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual"
                    DiasAutorizados.Text = "31"
                    RadioDiasAutorizados1.Checked = True
                    RadioDiasAutorizados2.Checked = False
                ElseIf VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000" Then
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal"
                    DiasAutorizados.Text = "7"
                    RadioDiasAutorizados1.Checked = False
                    RadioDiasAutorizados2.Checked = True
                Else
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual y Semanal"
                    DiasAutorizados.Text = "7"
                End If
                BtnDiasAutorizados.Attributes("onclick") = "cambiar_dias_autorizados(6)"
                ' The radios only switch the visible table and caption in the browser. Their
                ' checked state is what BtnAceptar_Click reads to decide which pattern to zero.
                RadioDiasAutorizados1.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Mensual';ver('T2',6);QuitarTodos(2);"
                RadioDiasAutorizados2.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Semanal';ver('T2',5);QuitarTodos(4);"
                BtnProductosAutorizados.Attributes("onclick") = "ver('T2',7)"
                BtnHorasAutorizadas.Attributes("onclick") = "ver('T2',8)"
                VarHorasAutorizadas.Value = sdrCmd("HorasAut")
                ' Each character of OpcionesCond goes into the option field with the same number.
                ' For "1010", fields 1 to 4 get 1, 0, 1, 0 and fields 5 to 10 keep their values.
                ' Characters past the tenth are ignored.
                For i As Integer = 1 To sdrCmd("OpcionesCond").ToString().Length
                    Select Case i
                        Case 1
                            Me.COpcion1Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 2
                            Me.COpcion2Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 3
                            Me.COpcion3Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 4
                            Me.COpcion4Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 5
                            Me.COpcion5Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 6
                            Me.COpcion6Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 7
                            Me.COpcion7Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 8
                            Me.COpcion8Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 9
                            Me.COpcion9Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                        Case 10
                            Me.COpcion10Cond.Value = Mid(sdrCmd("OpcionesCond"), i, 1)
                    End Select
                Next
                sdrCmd.Close()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=169&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + sSql)
            End Try

            'LISTA DE PRODUCTOS
            Try
                sSql = "Select Producto, Descripcion From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumEmpresa and TipoRegistro = 'e')"
                ' A new adapter is created so that its parameter collection starts empty before
                ' @NumEmpresa is bound again.
                daCmd = New SqlDataAdapter(sSql, sqlCnx)
                daCmd.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                daCmd.Fill(dsSet, "Productos")
                ProductosAut.DataTextField = "Descripcion"
                ProductosAut.DataValueField = "Producto"
                ProductosAut.DataSource = dsSet.Tables("Productos").DefaultView
                ProductosAut.DataBind()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=166&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + sSql)
            Finally
                ' The company-defaults reader was already closed above; closing it again here is
                ' harmless.
                sdrCmd.Close()
            End Try
            Try
                ' The available list holds every product above 0 that is not authorized for the
                ' company. Together with the authorized list it covers all positive products. The
                ' query reuses the @NumEmpresa parameter still attached to daCmd.
                sSql = "Select Producto, RTrim(Descripcion) as Descripcion From TProductos Where Producto > 0 and Producto not in" & _
                     "(Select Producto From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumEmpresa and TipoRegistro = 'e'))"
                daCmd.SelectCommand.CommandText = sSql
                daCmd.Fill(dsSet, "TProductos")
                ProductosDisp.DataTextField = "Descripcion"
                ProductosDisp.DataValueField = "Producto"
                ProductosDisp.DataSource = dsSet.Tables("TProductos").DefaultView
                ProductosDisp.DataBind()
            Catch
                sqlCnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=28&error=" + Err.Description + "&sql=" + sSql)
            End Try
            Try
                ' The displayed price is that of one product authorized for the company. If none
                ' exists, Read returns False, reading Precio throws, and the fallback below is
                ' used.
                sSql = "Select Top 1 Precio From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumEmpresa and TipoRegistro = 'e')"
                sdrCmd2.CommandText = sSql
                sdrCmd = sdrCmd2.ExecuteReader()
                sdrCmd.Read()
                CProducto.Text = sdrCmd("Precio")
                sdrCmd.Close()
            Catch
                Try
                    ' The fallback uses the price of product 1. The failed reader is closed first
                    ' because the connection can hold only one open reader at a time. If this also
                    ' fails, the page redirects with code 28.
                    sSql = "Select Top 1 Precio From TProductos Where Producto = 1"
                    sdrCmd2.CommandText = sSql
                    sdrCmd.Close()
                    sdrCmd = sdrCmd2.ExecuteReader()
                    sdrCmd.Read()
                    CProducto.Text = sdrCmd("Precio")
                    sdrCmd.Close()
                Catch
                    sqlCnx.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-2&err=28&error=" + Err.Description + "&sql=" + sSql)
                End Try
            End Try

            LSemana2.Text = "Dias Autorizados Semanal"
            LMes2.Text = "Dias Autorizados Mensual"
            LHoras1.Text = "Horas Autorizadas"
            ' Cancel navigates in the browser without posting back. It appends the identifier
            ' currently in the hidden field, so the listing page receives the latest value.
            BtnCancelar.Attributes("onclick") = "location='/centro/conductores/listar_alta_conductor.aspx?NumEmpresa=" & CNumEmpresa.Text & "&idenvalidar='+document.forma.idenvalidar.value;"
        End If
        sqlCnx.Close()

    End Sub

    ''' <summary>
    ''' Saves the new conductor. The whole save runs in one transaction: a check that the identifier
    ''' exists, the conductor insert, reading its new key, marking the identifier, inserting the
    ''' authorized products and a log entry, then commit. Any failing step rolls back and redirects
    ''' to the error page.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim sqlCmd As SqlCommand = New SqlCommand
        Dim sqlCnx As SqlConnection
        Dim iResult, i As Integer
        Dim sdrCmd As SqlDataReader
        Dim sSql As String
        Dim Cnx As String
        Dim sqlTran As SqlTransaction
        Dim valores_mensual As Array
        Dim Opciones As String
        ' Joins the ten option fields back in numeric order, the reverse of the split in
        ' Page_Load. Empty fields add nothing, so the stored string can be shorter than ten
        ' characters.
        Opciones = COpcion1Cond.Value + COpcion2Cond.Value + COpcion3Cond.Value + COpcion4Cond.Value + COpcion5Cond.Value + COpcion6Cond.Value + COpcion7Cond.Value + COpcion8Cond.Value + COpcion9Cond.Value + COpcion10Cond.Value
        Cnx = Application("Conexion")
        Try
            sqlCnx = New SqlConnection(Cnx)
            sqlCnx.Open()
            ' Every later statement runs through sqlCmd, which is bound to this transaction. That
            ' lets a single rollback undo all of them.
            sqlTran = sqlCnx.BeginTransaction()
            sqlCmd.Connection = sqlCnx
            sqlCmd.Transaction = sqlTran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sSql)
        End Try

        'Revisa si identificador existe
        Try
            ' Only identifiers with TLocalizacionId up to 1 qualify. When no row matches, Read
            ' returns False and the column read throws, which redirects with code 359. The value
            ' stored in sSql is not used again.
            sSql = "Select * From TIdentificadores Where TLocalizacionId<=1 and Identificador=@Identificador"
            sqlCmd.CommandText = sSql
            ' @Identificador is added once to sqlCmd and stays in its parameter collection. The
            ' insert and the TIdentificadores update below both rely on it.
            sqlCmd.Parameters.AddWithValue("@Identificador", Me.CIdentificador.Text)
            sdrCmd = sqlCmd.ExecuteReader()
            sdrCmd.Read()
            sSql = sdrCmd("Identificador")
            sdrCmd.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=359&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + sSql)
        End Try
        sdrCmd.Close()

        ' A blank period limit is saved as 0. The credit limit then copies it, so a blank entry
        ' stores 0 in both columns.
        If Me.CCargaMaxPeriodo.Text = "" Then
            Me.CCargaMaxPeriodo.Text = "0"
        End If

        CCreditoMax.Text = Me.CCargaMaxPeriodo.Text

        ' Only one day pattern is kept and the other is zeroed. With the weekly radio checked, the
        ' monthly pattern becomes 31 zeros. Otherwise the weekly pattern becomes 7 zeros, which
        ' also happens when neither radio is checked.
        If Me.RadioDiasAutorizados2.Checked = True Then
            Me.VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
        Else
            Me.VarDiasAutorizadosSemanal.Value = "0000000"
        End If
        ' SET DATEFORMAT dmy runs in the same batch as the insert, so the date text from
        ' CFechaCaducidad is read as day, month, year.
        sSql = "Set DateFormat dmy Insert Into TConductores (Identificador, NumEmpresa, Numdepto, Nombre, SobreNombre, " & _
                "CargaMax, CreditoMax, TipoPeriodo, EstadoOper, SecDespacho, CargaMaxPeriodo, FechaCaducidad, UnidadDeSaldo, " & _
                "TipoSaldo, DiasAutSem, DiasAut, HorasAut, Opciones) values (@Identificador, @NumEmpresa" & _
                ",@NumDepto,@Nombre,@SobreNombre,@CargaMax," & _
                "@CreditoMax,@TipoPeriodo,@EstadoOper," & _
                "@SecDespacho,@CargaMaxPeriodo,@FechaCaducidad," & _
                "@UnidadDeSaldo,@TipoSaldo," & _
                "@DiasAutSem,@DiasAut,@HorasAut,@Opciones)"
        sqlCmd.CommandText = sSql
        sqlCmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        sqlCmd.Parameters.AddWithValue("@NumDepto", CDepto.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@TipoPeriodo", CTipoPeriodo.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@SecDespacho", CSecDespCond.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@TipoSaldo", CTipoSaldo.SelectedItem.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@Nombre", CNombre.Text)
        sqlCmd.Parameters.AddWithValue("@SobreNombre", CSobreNombre.Text)
        ' Numeric and date columns receive the raw text from the form. If SQL Server cannot
        ' convert it, the insert fails and the catch rolls back and redirects with code 102.
        sqlCmd.Parameters.AddWithValue("@CargaMax", CCargaMax.Text)
        sqlCmd.Parameters.AddWithValue("@CreditoMax", CCreditoMax.Text)
        sqlCmd.Parameters.AddWithValue("@CargaMaxPeriodo", CCargaMaxPeriodo.Text)
        sqlCmd.Parameters.AddWithValue("@FechaCaducidad", Me.CFechaCaducidad.Value)
        sqlCmd.Parameters.AddWithValue("@DiasAutSem", Me.VarDiasAutorizadosSemanal.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@DiasAut", Me.VarDiasAutorizadosMensual.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@HorasAut", Me.VarHorasAutorizadas.Value.ToString())
        sqlCmd.Parameters.AddWithValue("@Opciones", Opciones)
        Try
            sqlCmd.ExecuteNonQuery()
        Catch
            sqlTran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=102&ref=" + CNombre.Text + "&error=" + Err.Description + "&sql=" + sSql)
        End Try
        Try
            ' @@IDENTITY is read on the same connection right after the insert. It supplies the
            ' new conductor number, which is used for the identifier, products and log rows.
            sqlCmd.CommandText = "Select @@IDENTITY as ident"
            sdrCmd = sqlCmd.ExecuteReader()
            sdrCmd.Read()
            iResult = sdrCmd("ident")
            sdrCmd.Close()
        Catch
            sqlTran.Rollback()
            Response.Redirect(Application("PaginaError") + "?err=1002&error=" + Err.Description + "&sql=" + sSql)
        End Try
        Try
            ' The new conductor number is concatenated into the SQL as an integer. The identifier
            ' row gets TLocalizacionId 5 and that number, unless its value is the sixteen-zero
            ' string.
            sSql = "Update TIdentificadores set TLocalizacionId = 5, NumProp = " & iResult.ToString & " Where Identificador = @Identificador and Identificador <> '0000000000000000'"
            sqlCmd.CommandText = sSql
            sqlCmd.ExecuteNonQuery()
        Catch
            sqlTran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=370&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + sSql)
        End Try

        'INSERT PROUCTOS AUTORIZADOS
        Try
            ' Request joins multiple posted values of the list box with commas, and only selected
            ' options are posted. For "3,7", two rows ('C', new number, 3) and ('C', new number,
            ' 7) are inserted. When nothing is posted, Split returns one empty entry, which the
            ' check below skips.
            valores_mensual = Split(Request("ProductosAut"), ",")
            ' The parameter is added once with an empty placeholder and only its value changes on
            ' each pass, so it is not added twice.
            sqlCmd.Parameters.AddWithValue("@Producto", "")
            For i = 0 To valores_mensual.Length - 1
                If Not valores_mensual.GetValue(i).ToString() = "" Then
                    sqlCmd.CommandText = "Insert Into TProductosAut Values ('C'," & iResult.ToString & ",@Producto)"
                    sqlCmd.Parameters("@Producto").Value = valores_mensual.GetValue(i).ToString()
                    sqlCmd.ExecuteNonQuery()
                End If
            Next
        Catch
            sqlTran.Rollback()
            ' The error reference is taken from the server-side list item at the loop index where
            ' the failure occurred.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=119&ref=" + ProductosAut.Items(i).Text + "&error=" + Err.Description + "&sql=" + sSql)
        End Try


        'INSERT BITACORA
        Try
            ' @NumEmpresa is reused from the conductor insert; only the user and name parameters
            ' are added here.
            sSql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " & _
                    "Values (@NumUsuario, @NumEmpresa," & iResult.ToString & ",'Alta de Conductor: ' + @NombreBitacora)"
            sqlCmd.CommandText = sSql
            sqlCmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' The log text keeps at most the first 41 characters of the name. For example, a
            ' 50-character name is cut to its first 41.
            sqlCmd.Parameters.AddWithValue("@NombreBitacora", Left(Me.CNombre.Text, 41))
            sqlCmd.ExecuteNonQuery()
        Catch
            sqlTran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Alta Conductor: " + CNombre.Text + "&error=" + Err.Description.ToString + "&sql=" + sSql)
        End Try

        Try
            ' Nothing is visible to other connections until this commit succeeds. The Finally
            ' block closes the connection whether the commit worked or not.
            sqlTran.Commit()
        Catch
            sqlTran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=141&error=" + Err.Description + "&sql=" + sSql)
        Finally
            sqlCnx.Close()
        End Try
        ' Returns to the conductor list for the same company, carrying the identifier held in the
        ' hidden field.
        Response.Redirect("/centro/conductores/listar_alta_conductor.aspx?NumEmpresa=" & CNumEmpresa.Text & "&idenvalidar=" & idenvalidar.Value)
    End Sub

    ''' <summary>
    ''' Loads an identifier into the text box using mode 2 and the posted idenvalidar and
    ''' idenvalidar2 values. Page_Load has already run its mode 1 refresh on this same postback.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CIdentificador.Text = _
                Identificador.ObtenerIdentificador(Application("Conexion"), _
                Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
    End Sub

End Class
