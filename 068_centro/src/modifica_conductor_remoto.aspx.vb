Imports System.Data
Imports System.Web

Partial Public Class modifica_conductor_remoto
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs first in the page life cycle, before Page_Load, and only calls the empty
    ''' InitializeComponent, so nothing is set up here.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Checks remote access and fills the edit form for one conductor. The lists are loaded and the
    ''' conductor row is read only on the first request; on a postback only the connection is opened
    ''' and closed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim comm2 As SqlClient.SqlDataAdapter
        Dim conn As SqlClient.SqlConnection
        Dim dr As SqlClient.SqlDataReader
        Dim strSQL As String

        ' Set on every request, postbacks included, so the session always holds this page's
        ' address after it is visited.
        Session("Action") = "/centro/remoto/conductoresremoto/modifica_conductor_remoto.aspx?algo=0"

        Dim objRemoto As New Remoto
        ' Bandera selects the access mode. The two If blocks are independent, so an access with
        ' Bandera 1 sets only the company and keeps whatever department the session already holds.
        If Request("Bandera") = "1" Then
            'Acceso por RFC y CCodAccesoRem
            'Se Valida el acceso al remoto y se obtienen los datos de la empresa
            objRemoto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            ' These session values outlive the request and are what later requests and
            ' BtnAceptar_Click rely on.
            Session("Empresa_Remoto") = objRemoto.NumEmpresa
            Session("RazonSocial") = objRemoto.RazonSocial
        End If

        ' Whatever ValidarDepto returns becomes the remote department. BtnAceptar_Click compares
        ' it with the conductor's stored department before it saves anything.
        If Request("Bandera") = "2" Then
            'Acceso por CDepto y CCodAccesoRemDepto
            'Se Valida el acceso al remoto y se obtienen los datos de la empresa
            Session("Depto_Remoto") = objRemoto.ValidarDepto(Application("Conexion"), Request("CDepto"), Request("CCodAccesoRemDepto"))
        End If

        ' Both the department and the company must be numeric. If either is missing or
        ' non-numeric, the page stops here with empty fields and opens no connection.
        If Not IsNumeric(Session("Depto_Remoto")) Or Not IsNumeric(Session("Empresa_Remoto")) Then
            Exit Sub
        End If

        ' Company and department come from the session and not from the query string. Only the
        ' conductor number comes from the request.
        CNumEmpresa.Text = Session("Empresa_Remoto")
        CNumDepto.Text = Session("Depto_Remoto")
        CNumConductor.Text = Request("NumConductor")

        Dim comm As New SqlClient.SqlCommand
        Dim ds As New DataSet
        'Aquí empieza el bloque para cargar todos los combos menos el de BD
        Dim BaseDatos As String = Application("Conexion")
        ' If the connection fails, strSQL is still Nothing, so the error page gets an empty sql
        ' value. Response.Redirect ends the response, so the code below does not run in that case.
        Try
            conn = New SqlClient.SqlConnection(BaseDatos)
            conn.Open()
            comm.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0" + _
            "&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + _
            "&sql=" + strSQL)
        End Try
        ' These two parameters stay on comm for both reader queries below: the conductor row and
        ' the price lookup.
        comm.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        comm.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)


        ' The lists and the conductor data are bound only on the first GET. On a postback the
        ' controls keep their bound state, and the posted choices reach the click handler
        ' unchanged.
        If Not Me.Page.IsPostBack Then
            Try
                strSQL = "Select * From TTEstadoOper"
                ' A single adapter is reused for the lookup fills that follow by changing its
                ' command text. Each Fill adds a separate named table to ds.
                comm2 = New SqlClient.SqlDataAdapter(strSQL, conn)
                comm2.Fill(ds, "TTEstadoOper")
                CEstadoOper.DataSource = ds.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=22" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try
            Try
                strSQL = "Select NumDepto, Descripcion From TDeptos" &
                " Where NumEmpresa = @NumEmpresa"

                comm2.SelectCommand.CommandText = strSQL
                ' The parameter stays attached to the adapter's select command for the later
                ' lookup queries, which do not reference it.
                comm2.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                comm2.Fill(ds, "TDeptos")
                DropDepto.DataSource = ds.Tables("TDeptos").DefaultView
                DropDepto.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=165" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try
            Try
                strSQL = "Select * From TTSecDespacho Where Descripcion like 'CONDUCTOR%'"
                comm2.SelectCommand.CommandText = strSQL
                comm2.Fill(ds, "TTSecDespachoCon")
                CSecDespCond.DataSource = ds.Tables("TTSecDespachoCon").DefaultView
                CSecDespCond.DataBind()
                CSecDespCond.SelectedIndex = 1
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=23" + _
                        "&error=" + Err.Description() + _
                        "&sql=" + strSQL)
            End Try
            Try
                strSQL = "Select * From TTipoPeriodo"
                comm2.SelectCommand.CommandText = strSQL
                comm2.Fill(ds, "TTipoPeriodo")
                CTipoPeriodo.DataSource = ds.Tables("TTipoPeriodo").DefaultView
                CTipoPeriodo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=25" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try

            Try
                strSQL = "Select * From TTUnidadDeSaldo"
                comm2.SelectCommand.CommandText = strSQL
                comm2.Fill(ds, "TTUnidadDeSaldo")
                CUnidadDeSaldo.DataSource = ds.Tables("TTUnidadDeSaldo").DefaultView
                CUnidadDeSaldo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=26" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try
            Try
                strSQL = "Select * From TTipoSaldo"
                comm2.SelectCommand.CommandText = strSQL
                comm2.Fill(ds, "TTipoSaldo")
                CTipoSaldo.DataSource = ds.Tables("TTipoSaldo").DefaultView
                CTipoSaldo.DataBind()
                ' The client function receives the form fields by name, so the page's form must be
                ' named forma and keep these control ids.
                CTipoSaldo.Attributes("onchange") = "tipo_saldo(document.forma.CTipoPeriodo,document.forma.CCargaMaxPeriodo,document.forma.CUnidadDeSaldo,document.forma.CCreditoMax,document.forma.CTipoSaldo.value);"
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=27" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try

            ' If no row matches the conductor and company, dr.Read returns False and the first
            ' dr(...) access throws. The catch then sends the user to the error page with the
            ' conductor number in ref.
            Try
                'Aquí cargo los datos del conductor
                strSQL = "Select	Identificador, Nombre, SobreNombre, CreditoMax, CargaMax, CargaMaxPeriodo, FechaCaducidad," &
                " DiasAutSem, DiasAut, HorasAut, VentasUltimoPeriodo, EstadoOper,NumDepto,SecDespacho,TipoPeriodo,UnidadDeSaldo,TipoSaldo, PresupuestoManual" &
                " From TConductores" &
                " Where NumConductor = @NumConductor" &
                " and NumEmpresa = @NumEmpresa"
                comm.CommandText = strSQL
                dr = comm.ExecuteReader()
                dr.Read()

                CIdentificador.Text = Trim(dr("Identificador"))
                CNombre.Text = Trim(dr("Nombre"))
                CSobreNombre.Text = Trim(dr("SobreNombre"))
                ' The value is rounded to two decimals for display, for example 1500.456 becomes
                ' 1500.46.
                CCreditoMax.Value = Math.Round(dr("CreditoMax"), 2)
                CCargaMax.Text = dr("CargaMax")
                CCargaMaxPeriodo.Text = Math.Round(dr("CargaMaxPeriodo"), 2)
                ' The same rounded period limit goes into a visible text box and into a second
                ' field, CCargaMaxPeriodo2.
                CCargaMaxPeriodo2.Value = Math.Round(dr("CargaMaxPeriodo"), 2)
                CFechaCaducidad.Value = FormatDateTime(dr("FechaCaducidad"), DateFormat.ShortDate)

                ' FindByValue returns Nothing when the stored code is not in the list. IndexOf
                ' then gives -1, which clears the selection instead of throwing.
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByValue(dr("EstadoOper")))
                DropDepto.SelectedIndex = DropDepto.Items.IndexOf(DropDepto.Items.FindByValue(dr("NumDepto")))
                CSecDespCond.SelectedIndex = CSecDespCond.Items.IndexOf(CSecDespCond.Items.FindByValue(dr("SecDespacho")))
                CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(dr("TipoPeriodo")))
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(dr("UnidadDeSaldo")))
                CVentasUltimoPeriodo.Text = Math.Round(dr("VentasUltimoPeriodo"), 2)
                TUnidadDeSaldo1.Text = CUnidadDeSaldo.SelectedItem.Text
                TUnidadDeSaldo2.Text = CUnidadDeSaldo.SelectedItem.Text
                TUnidadDeSaldo3.Text = CUnidadDeSaldo.SelectedItem.Text
                ' The old credit is kept as formatted text, for example 1500 becomes "1,500.00"
                ' followed by the unit. BtnAceptar_Click later logs it as the value before the
                ' change.
                CCreditoMaxAnt.Text = FormatNumber(CCreditoMax.Value, 2) & " " & Trim(TUnidadDeSaldo1.Text)
                CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(dr("TipoSaldo")))
                ' Math.Round without a digit count rounds to a whole number, so 12.6 is shown as
                ' 13.
                CPresupuestoManual.Text = Math.Round(dr("PresupuestoManual"))

                ' DiasAut and DiasAutSem are day masks whose lengths match the counts 31 and 7 set
                ' below. An all-zero monthly mask means weekly mode and an all-zero weekly mask
                ' means monthly mode; anything else shows both. If both masks are all zeros, the
                ' weekly branch wins.
                If dr("DiasAut") = "0000000000000000000000000000000" Then 'dias de faturacion semanales
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal"
                    DiasAutorizados.Text = "7"
                    VarDiasAutorizadosSemanal.Value = dr("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                    RadioDiasAutorizados2.Checked = True
                ElseIf dr("DiasAutSem") = "0000000" Then 'dias de faturacion mensuales
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual"
                    DiasAutorizados.Text = "31"
                    VarDiasAutorizadosMensual.Value = dr("DiasAut")
                    VarDiasAutorizadosSemanal.Value = "0000000"
                    RadioDiasAutorizados1.Checked = True
                    RadioDiasAutorizados2.Checked = False
                Else
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal y Mensual"
                    DiasAutorizados.Text = "-1"
                    VarDiasAutorizadosSemanal.Value = dr("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = dr("DiasAut")
                End If

                ' These client handlers switch the visible panel and reset the day selections. The
                ' server only reads the resulting hidden mask fields when saving.
                BtnDiasAutorizados.Attributes("onclick") = "cambiar_dias_autorizados(6)"
                RadioDiasAutorizados1.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Mensual';ver('T2',6);QuitarTodos(2);"
                RadioDiasAutorizados2.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Semanal';ver('T2',5);QuitarTodos(4);"

                BtnProductosAutorizados.Attributes("onclick") = "ver('T2',7)"
                BtnHorasAutorizadas.Attributes("onclick") = "ver('T2',8)"
                VarHorasAutorizadas.Value = dr("HorasAut")
                dr.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=161&ref=" + CNumConductor.Text +
                "&error=" + Err.Description() +
                "&sql=" + strSQL)
            End Try
            ' Authorized products are the rows in TProductosAut with TipoRegistro 'c' whose
            ' NumRegistro equals this conductor. A new adapter replaces the old one, so this query
            ' and the next share its @NumConductor parameter.
            Try
                strSQL = "Select Producto, Descripcion From TProductos" &
                " Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumConductor" &
                " and TipoRegistro = 'c')"
                comm2 = New SqlClient.SqlDataAdapter(strSQL, conn)
                comm2.SelectCommand.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
                comm2.Fill(ds, "Productos")
                ProductosAut.DataTextField = "Descripcion"
                ProductosAut.DataValueField = "Producto"
                ProductosAut.DataSource = ds.Tables("Productos").DefaultView
                ProductosAut.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=167" +
                          "&error=" + Err.Description() +
                          "&sql=" + strSQL)
            Finally
                dr.Close()
            End Try


            ' Available products are all products with a number above 0 that are not already
            ' authorized. With the list above, this fills the two sides of a selection pair.
            Try
                strSQL = "Select Producto, RTrim(Descripcion) as Descripcion From TProductos" &
                " Where Producto > 0 and Producto not in(Select Producto From TProductos" &
                " Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumConductor" &
                " and TipoRegistro = 'c'))"
                comm2.SelectCommand.CommandText = strSQL
                comm2.Fill(ds, "TProductos")
                ProductosDisp.DataTextField = "Descripcion"
                ProductosDisp.DataValueField = "Producto"
                ProductosDisp.DataSource = ds.Tables("TProductos").DefaultView
                ProductosDisp.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=28" + _
                "&error=" + Err.Description() + _
                "&sql=" + strSQL)
            End Try
            ' Top 1 has no Order By, so the price of any one authorized product is taken. If none
            ' are authorized, dr.Read returns False and reading Precio throws, which triggers the
            ' fallback below.
            Try
                strSQL = "Select Top 1 Precio From TProductos" &
                " Where Producto in (Select Producto From TProductosAut Where NumRegistro = @NumConductor" &
                " and TipoRegistro = 'c')"
                comm.CommandText = strSQL
                dr = comm.ExecuteReader()
                dr.Read()
                CProducto.Text = dr("Precio")
                dr.Close()
            Catch
                Try
                    strSQL = "Select Top 1 Precio From TProductos" &
                    " Where Producto = 1"
                    comm.CommandText = strSQL
                    ' The failed reader is closed before the next ExecuteReader, because a
                    ' connection cannot run a second command while a reader is still open on it.
                    dr.Close()
                    dr = comm.ExecuteReader()
                    dr.Read()
                    CProducto.Text = dr("Precio")
                    dr.Close()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-2&err=28" + _
                    "&error=" + Err.Description() + _
                    "&sql=" + strSQL)
                End Try
            End Try
            ' The product price is placed as a literal number in the client script call, so
            ' CProducto.Text must hold a value the script can use as a number.
            CUnidadDeSaldo.Attributes("onchange") = "ajustar_presupuesto_disponible(document.forma.CUnidadDeSaldo,document.forma.CCreditoMax," & CProducto.Text & ",document.forma.TUnidadDeSaldo1,document.forma.CPresupuestoManual,document.forma.TUnidadDeSaldo2,document.forma.CCargaMaxPeriodo,document.forma.CVentasUltimoPeriodo,document.forma.TUnidadDeSaldo3);"
            CCargaMaxPeriodo.Attributes("onkeyup") = "ajustar_presupuesto_disponible2(document.forma.CCreditoMax,document.forma.CCargaMaxPeriodo,document.forma.CUnidadDeSaldo,document.forma.CPresupuestoManual,document.forma.CVentasUltimoPeriodo);"
            LSemana2.Text = "Dias Autorizados Semanal"
            LMes2.Text = "Dias Autorizados Mensual"
            LHoras1.Text = "Horas Autorizadas"
            BtnCancelar.Attributes("onclick") = "location='/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=32';"
            ' The print choice from the last save is remembered in the session. Only an explicit
            ' "0" unchecks the box; otherwise it keeps its markup state.
            If Session("ImprimirComprobante") = "0" Then ChkImprimir.Checked = False
        End If
        conn.Close()

    End Sub

    ''' <summary>
    ''' Saves the conductor in one transaction. In order, it moves the conductor's movements if the
    ''' department changed, updates the conductor row, syncs the authorized products, reads back a
    ''' summary, writes the log row and commits. Each failure rolls back and redirects to the error
    ''' page.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim comm As New SqlClient.SqlCommand
        Dim i As Integer
        Dim dr As SqlClient.SqlDataReader
        Dim cadena, cadena3, MasBitacora, cad7 As String
        Dim Productos As Array
        Dim strSQL As String
        Dim DeptoAnterior As String
        Dim conn As SqlClient.SqlConnection
        Dim tran As SqlClient.SqlTransaction
        Dim ProductosAutConductor As String
        Dim ParametrosProductos As String = ""

        Dim strConexion As String = Application("Conexion")
        ' The print preference is stored before any database work, so it is kept even if the save
        ' later fails.
        If ChkImprimir.Checked Then
            Session("ImprimirComprobante") = "1"
        Else
            Session("ImprimirComprobante") = "0"
        End If
        Try
            conn = New SqlClient.SqlConnection(strConexion)
            conn.Open()
            ' Every statement below runs through comm. SqlClient requires a command's Transaction
            ' to be set while the connection has a pending transaction.
            tran = conn.BeginTransaction()
            comm.Connection = conn
            comm.Transaction = tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0" +
            "&ref=Base Datos: " + Application("BD") + ", Servidor: " +
            Application("Servidor") +
            "&error=" + Err.Description() +
            "&sql=" + strSQL)
        End Try
        ' Parameters pile up on this one command as the method goes on. Each later statement
        ' refers only to the subset it needs.
        comm.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        comm.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        strSQL = "Select NumDepto From TConductores Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
        Try
            comm.CommandText = strSQL
            dr = comm.ExecuteReader()
            dr.Read()
            ' The current department is read from the database. If the conductor row is missing,
            ' the read throws and the user is redirected with err=161.
            DeptoAnterior = dr("NumDepto")
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=161&ref2=No se Encontro el Departamento del Conductor" +
            "&error=" + Err.Description() +
            "&sql=" + strSQL)
        End Try

        If Session("Depto_Remoto") = DeptoAnterior Then
            comm.Parameters.AddWithValue("@NumDepto", DropDepto.SelectedItem.Value)
            ' The TMovs update filters only by NumConductor, so every movement row of that
            ' conductor number gets the new department.
            If DeptoAnterior <> DropDepto.SelectedItem.Value Then
                'que se cambie en todos los movimientos de este conductor  lo obtengo de la bd y no de la forma
                'pra evitar que manupulen la forma para hacer cambio de departamento
                Try
                    strSQL = "Update TMovs set NumDepto = @NumDepto Where NumConductor = @NumConductor"
                    comm.CommandText = strSQL
                    comm.ExecuteNonQuery()
                Catch
                    tran.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=400&ref=Movimientos del Conductor no Actualizados, por cambio de Departamento" +
                  "&error=" + Err.Description() +
                  "&sql=" + strSQL)
                End Try
            End If

            CIdentificador.Text = DropDepto.SelectedItem.Value 'la identificacion del cliente es el depto
            If CCreditoMax.Value = "" Then
                CCreditoMax.Value = "CreditoMax"
            End If
            If CCargaMaxPeriodo.Text = "" Then
                CCargaMaxPeriodo.Text = "CargaMaxPeriodo"
            End If
            ' Saving always clears one of the two masks according to the radio button. A conductor
            ' loaded in combined weekly and monthly mode is stored in a single mode after this.
            If RadioDiasAutorizados2.Checked Then
                VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
            Else
                VarDiasAutorizadosSemanal.Value = "0000000"
            End If

            ' Set DateFormat dmy makes SQL Server read the expiry date text with the day first.
            ' When a field was left empty, the column name goes in instead of the parameter.
            strSQL = "Set DateFormat dmy Update TConductores set NumDepto = @NumDepto" & _
            ", Nombre = @Nombre, SobreNombre = @SobreNombre, CargaMax= @CargaMax" & _
            ", CreditoMax = " & If(CCreditoMax.Value = "CreditoMax", "CreditoMax", "@CreditoMax") & ", TipoPeriodo = @TipoPeriodo" & _
            ", EstadoOper = @EstadoOper, SecDespacho = @SecDespacho" & _
            ", CargaMaxPeriodo = " & If(CCargaMaxPeriodo.Text = "CargaMaxPeriodo", "CargaMaxPeriodo", "@CargaMaxPeriodo") & ", FechaCaducidad = @FechaCaducidad"
            comm.Parameters.AddWithValue("@Nombre", CNombre.Text)
            comm.Parameters.AddWithValue("@SobreNombre", CSobreNombre.Text)
            comm.Parameters.AddWithValue("@CargaMax", CCargaMax.Text)
            ' This parameter is added even when the SQL uses the column name instead. Extra
            ' parameters the SQL does not reference are sent but not used.
            comm.Parameters.AddWithValue("@CreditoMax", CCreditoMax.Value.ToString)
            comm.Parameters.AddWithValue("@TipoPeriodo", CTipoPeriodo.SelectedItem.Value.ToString)
            comm.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value.ToString)
            comm.Parameters.AddWithValue("@SecDespacho", CSecDespCond.SelectedItem.Value.ToString)
            comm.Parameters.AddWithValue("@CargaMaxPeriodo", CCargaMaxPeriodo.Text)
            comm.Parameters.AddWithValue("@FechaCaducidad", CFechaCaducidad.Value)
            ' The balance unit is written only when the balance type code is "0" or "1". For any
            ' other type the stored unit is left unchanged.
            If CTipoSaldo.SelectedItem.Value.ToString = "0" Or CTipoSaldo.SelectedItem.Value.ToString = "1" Then
                strSQL = strSQL & ", UnidadDeSaldo = @UnidadDeSaldo"
                comm.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value.ToString)
            End If
            ' The WHERE clause repeats the company check, so only a conductor of the session's
            ' company can be updated.
            strSQL = strSQL & ", TipoSaldo = @TipoSaldo" &
                     ", DiasAutSem = @DiasAutSem" &
                     ", DiasAut = @DiasAut" &
                     ", HorasAut = @HorasAut" &
                     " Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            comm.Parameters.AddWithValue("@TipoSaldo", CTipoSaldo.SelectedItem.Value.ToString)
            comm.Parameters.AddWithValue("@DiasAutSem", VarDiasAutorizadosSemanal.Value.ToString)
            comm.Parameters.AddWithValue("@DiasAut", VarDiasAutorizadosMensual.Value.ToString)
            comm.Parameters.AddWithValue("@HorasAut", VarHorasAutorizadas.Value.ToString)
            comm.CommandText = strSQL
            Try
                ' On failure the update is rolled back, together with any earlier TMovs change,
                ' before redirecting.
                comm.ExecuteNonQuery()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=241&ref=" + CNumConductor.Text +
                "&error=" + Err.Description() +
                "&sql=" + strSQL)
            End Try

            'Actualizo datos de la tabla de Productos Autorizados
            ProductosAutConductor = New String("")
            cadena3 = New String("")
            ' The posted product list is a comma-separated string of product numbers, for example
            ' "1,2,3" gives three elements. A missing or empty value gives a zero-length array.
            If Not Request("ProductosAut") = "" Then
                Productos = Split(Request("ProductosAut"), ",") 'En productos tengo 1,2,3
            Else
                Productos = Array.CreateInstance(GetType(Integer), 0)
            End If


            'Aqui obtengo la cadena "3,4" de los productos que tiene autorizado en la bd
            strSQL = "Select Producto From TProductosAut Where TipoRegistro = 'c' and NumRegistro = @NumConductor"
            comm.CommandText = strSQL
            dr = comm.ExecuteReader()
            While dr.Read()
                cadena3 = cadena3 &
                dr.GetInt16(0).ToString & ","
            End While
            dr.Close()

            'En cadena3 = 3, 4

            If Not Productos.Length = 0 Then
                For i = 0 To Productos.Length - 1
                    ' Each posted product gets its own parameter, @Producto0, @Producto1 and so
                    ' on. These serve both the insert below and the Not In list used for deletion.
                    comm.Parameters.AddWithValue("@Producto" & i, Productos.GetValue(i).ToString)
                    ' Adding a comma in front of the stored list makes each match whole: ",3,4,"
                    ' contains ",4," but not ",1,". So product 1 is not mistaken for 11, and only
                    ' products not yet stored are inserted.
                    If InStr("," & cadena3, "," & Productos.GetValue(i).ToString & ",") = 0 Then
                        'hay un nuevo producto en la forma y no existe en la bd, lo inserto
                        'en TProductosAut
                        Try
                            'insertar nuevo producto
                            comm.CommandText = "Insert Into TProductosAut Values ('c'," &
                            "@NumConductor," &
                            "@Producto" & i & ")"
                            ' The insert has no column list, so TProductosAut must have exactly
                            ' three columns in this order: type, registration number, product.
                            comm.ExecuteNonQuery()
                        Catch
                            tran.Rollback()
                            Response.Redirect(Application("PaginaError") + "?back=-1&err=119&ref=" + Productos.GetValue(i).ToString +
                            "&error=" + Err.Description() +
                            "&sql=" + strSQL)
                        End Try
                    End If
                    ' ProductosAutConductor builds "1,2" for the error message, and
                    ' ParametrosProductos builds "@Producto0,@Producto1" for the Not In clause.
                    If ProductosAutConductor <> "" Then ProductosAutConductor = ProductosAutConductor & ","
                    ProductosAutConductor = ProductosAutConductor & Productos.GetValue(i).ToString
                    If ParametrosProductos <> "" Then ParametrosProductos = ParametrosProductos & ","
                    ParametrosProductos = ParametrosProductos & "@Producto" & i
                Next

            End If

            ' For example, with "1,2" posted and "2,3," stored, product 1 is inserted above and
            ' product 3 is deleted here. An empty post deletes every authorized product of the
            ' conductor.
            If Productos.Length = 0 Then
                'Productos desectados de la forma se borran de la bd... en cadena "4"
                Try
                    comm.CommandText = "Delete TProductosAut Where TipoRegistro = 'c' and NumRegistro = @NumConductor"
                    comm.ExecuteNonQuery()
                Catch
                    tran.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=207&ref=1&ref2=" + CNumConductor.Text +
                    "&error=" + Err.Description() +
                    "&sql=" + strSQL)
                End Try
            Else
                Try
                    comm.CommandText = "Delete TProductosAut Where TipoRegistro = 'c' and Producto Not In (" & ParametrosProductos & ") and NumRegistro = @NumConductor"
                    comm.ExecuteNonQuery()
                Catch
                    tran.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=207&ref=" + ProductosAutConductor.ToString + "&ref2=" + CNumConductor.Text +
                    "&error=" + Err.Description() +
                    "&sql=" + strSQL)
                End Try
            End If
            dr.Close()
            Try
                ' Runs inside the transaction, so it reads the values just updated. MasBitacora
                ' joins short type, period and unit codes with the period limit. Under SQL
                ' Server's default setting, a NULL from any of these subqueries makes the whole
                ' string NULL.
                strSQL = "Select	" &
                "CreditoMax, MasBitacora=(Select Left(Descripcion,2) From TTipoSaldo Where TipoSaldo = TConductores.TipoSaldo)+','+ " &
                "(Select Left(Descripcion,1) From TTipoPeriodo Where TipoPeriodo = TConductores.TipoPeriodo)+','+ " &
                "Str(CargaMaxPeriodo)+','+ " &
                "(Select Left(Descripcion,1) From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo), " &
                "DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo)" &
                " From TConductores" &
                " Where NumConductor = @NumConductor" &
                " and NumEmpresa = @NumEmpresa"
                comm.CommandText = strSQL
                dr = comm.ExecuteReader()
                dr.Read()
                ' The new credit is rounded to two decimals and followed by the full unit
                ' description. This mirrors the old value kept in CCreditoMaxAnt.
                cadena = Math.Round(dr("CreditoMax"), 2).ToString & " " & Trim(dr("DUnidadDeSaldo"))
                ' Str pads the number with leading spaces, so all spaces are removed, for example
                ' ", 500," becomes ",500,".
                MasBitacora = Replace(dr("MasBitacora"), " ", "")
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" +
                "&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), strSQL))
            Finally
                dr.Close()
            End Try
            ' The log text has the form nickname, " Modificacion ", old credit, " --> ", new
            ' credit with its unit, then the compact summary.
            cad7 = Trim(CSobreNombre.Text) & " Modificacion " & CCreditoMaxAnt.Text & " --> " & cadena & " " & MasBitacora
            'Inserto en tbitacora
            Try
                ' NumUsuario -1 marks the log row as made from the remote pages and not by a
                ' numbered user.
                strSQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) Values (" &
                "-1," &
                "@NumEmpresa," &
                "@NumConductor," &
                "@Descripcion)"
                comm.Parameters.AddWithValue("@Descripcion", cad7)
                comm.CommandText = strSQL
                comm.ExecuteNonQuery()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificar Conductor: " + CNombre.Text +
                "&error=" + Err.Description.ToString() +
                "&sql=" + strSQL)
            End Try

            Try
                ' Closing the connection in Finally happens whether the commit succeeds or fails.
                tran.Commit()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=146" +
                "&error=" + Err.Description() +
                "&sql=" + strSQL)
            Finally
                conn.Close()
            End Try

            ' Session("URL") stores the list page address. The receipt page receives the
            ' conductor, the old credit and the log text in its query string.
            If ChkImprimir.Checked Then
                Session("URL") = "/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=32&NumConductor=" & CNumConductor.Text & "&Pagina=1"
                Response.Redirect("/centro/comunes/comprobante_modificacion.aspx?NumConductor=" & CNumConductor.Text & "&CreditoMaxAnt=" & CCreditoMaxAnt.Text & "&Bitacora=" & cad7 & "&NumUsuario=-1")
            Else
                Response.Redirect("/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=32&NumConductor=" & CNumConductor.Text & "&Pagina=1")
            End If
        Else
            ' When the departments do not match, nothing was written yet. Closing the connection
            ' rolls back the unfinished transaction, and the page is shown again without a
            ' redirect.
            conn.Close()
        End If

    End Sub

    Private Sub BtnCancelar_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelar.ServerClick
        Response.Redirect("/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=32&NumConductor=" & CNumConductor.Text & "&Pagina=1")
    End Sub

End Class
