Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

''' <summary>
''' Edits one vehicle record on behalf of a company and department that the request first validates
''' and stores in session. Page_Load fills the dropdowns from lookup tables and the fields from the
''' vehicle's TVehiculos row only on the first request, and attaches the client-side script
''' handlers. On postback, BtnAceptar_Click re-reads the vehicle's stored department. Only if it
''' still matches the session department does it update the vehicle, its authorized products and a
''' TBitacora entry inside one transaction, then redirect to the listing or a receipt page. The
''' session keys Empresa_Remoto, Depto_Remoto and ImprimirComprobante carry state between requests
''' and between the two handlers.
''' </summary>
Public Class modifica_vehiculo_remoto
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs before Load and only delegates to the empty designer method.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, including postbacks, but binds lookups and vehicle values only on the
    ''' first request, so on postback the controls keep the user's edits in view state for
    ''' BtnAceptar_Click. Each failing step redirects to Application("PaginaError") with its own err
    ''' code, and most steps also pass the error text and the SQL that failed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Comando As SqlClient.SqlCommand
        Dim Adaptador As SqlClient.SqlDataAdapter
        Dim Dr As SqlClient.SqlDataReader
        Dim Cn As SqlClient.SqlConnection
        Dim Sql, Conexion As String
        ' Set on every request, before any validation takes place.
        Session.Item("Action") = "/centro/remoto/vehiculosremoto/modifica_vehiculo_remoto.aspx?algo=0"
        Dim Ds As DataSet
        Dim MiRemoto As New Remoto

        ' Bandera=1 carries company credentials; the Remoto results are copied into session so
        ' later requests without Bandera still find the company.
        If Request("Bandera") = "1" Then
            MiRemoto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = MiRemoto.NumEmpresa
            Session("RazonSocial") = MiRemoto.RazonSocial
        End If
        ' Bandera=2 carries department credentials; whatever ValidarDepto returns is stored as is,
        ' so a non-numeric result makes the check below skip all loading.
        If Request("Bandera") = "2" Then
            Session("Depto_Remoto") = MiRemoto.ValidarDepto(Application("Conexion"), Request("CDepto"), Request("CCodAccesoRemDepto"))
        End If

        ' Both session values must be numeric. Otherwise the Then branch is empty, nothing is
        ' loaded, no connection is opened, and the page renders blank.
        If Not IsNumeric(Session.Item("Depto_Remoto")) Or Not IsNumeric(Session.Item("Empresa_Remoto")) Then
        Else
            ' Company and department always come from session, while the vehicle number is read
            ' from the request.
            CNumEmpresa.Text = Session.Item("Empresa_Remoto")
            CNumDepto.Text = Session.Item("Depto_Remoto")
            CNumVehiculo.Text = Request("NumVehiculo")

            ' These two parameters serve the two queries run through Comando below (the vehicle
            ' row and the price); the adapters keep their own parameter collections.
            Comando = New SqlClient.SqlCommand
            Comando.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Ds = New DataSet
            Conexion = Application("Conexion")
            ' Response.Redirect ends the request, so a failed open stops the handler here.
            Try
                Cn = New SqlClient.SqlConnection(Conexion)
                Cn.Open()
                Comando.Connection = Cn
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0")
            End Try

            ' Lookups are bound only on the first request; rebinding on postback would discard the
            ' selections that BtnAceptar_Click reads.
            If Not Me.Page.IsPostBack Then
                Try
                    Sql = "Select * From TTEstadoOper"
                    ' This adapter is reused for the next four lookups by replacing CommandText,
                    ' and each Fill adds a separately named table to the shared DataSet.
                    Adaptador = New SqlClient.SqlDataAdapter(Sql, Cn)
                    Adaptador.Fill(Ds, "TTEstadoOper")
                    CEstadoOper.DataSource = Ds.Tables("TTEstadoOper").DefaultView
                    CEstadoOper.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=22&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                Try
                    Sql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
                    Adaptador.SelectCommand.CommandText = Sql
                    ' @NumEmpresa stays in this SelectCommand's collection for the later lookups
                    ' on the same adapter, which simply don't reference it.
                    Adaptador.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                    Adaptador.Fill(Ds, "TDeptos")
                    DropDepto.DataSource = Ds.Tables("TDeptos").DefaultView
                    DropDepto.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                Try
                    ' Only dispatch sequences whose description starts with VEHIC are listed.
                    ' Index 1 is a default that the vehicle row overwrites below, and a list with
                    ' fewer than two items throws here, which leads to err=23.
                    Sql = "Select * From TTSecDespacho Where Descripcion like 'VEHIC%'"
                    Adaptador.SelectCommand.CommandText = Sql
                    Adaptador.Fill(Ds, "TTSecDespachoVeh")
                    CSecDespVehi.DataSource = Ds.Tables("TTSecDespachoVeh").DefaultView
                    CSecDespVehi.DataBind()
                    CSecDespVehi.SelectedIndex = 1
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=23&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                Try
                    Sql = "Select * From TTipoPeriodo"
                    Adaptador.SelectCommand.CommandText = Sql
                    Adaptador.Fill(Ds, "TTipoPeriodo")
                    CTipoPeriodo.DataSource = Ds.Tables("TTipoPeriodo").DefaultView
                    CTipoPeriodo.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=25&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                Try
                    Sql = "Select * From TTUnidadDeSaldo"
                    Adaptador.SelectCommand.CommandText = Sql
                    Adaptador.Fill(Ds, "TTUnidadDeSaldo")
                    CUnidadDeSaldo.DataSource = Ds.Tables("TTUnidadDeSaldo").DefaultView
                    CUnidadDeSaldo.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=26&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                Try
                    Sql = "Select * From TTipoSaldo"
                    Adaptador.SelectCommand.CommandText = Sql
                    Adaptador.Fill(Ds, "TTipoSaldo")
                    CTipoSaldo.DataSource = Ds.Tables("TTipoSaldo").DefaultView
                    CTipoSaldo.DataBind()
                    ' Changing the balance type calls the client-side tipo_saldo with the period,
                    ' period-limit, unit and credit fields plus the newly chosen value; these
                    ' references assume the form is named forma.
                    CTipoSaldo.Attributes("onchange") = "tipo_saldo(document.forma.CTipoPeriodo,document.forma.CCargaMaxPeriodo,document.forma.CUnidadDeSaldo,document.forma.CCreditoMax,document.forma.CTipoSaldo.value);"
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=27&error=" + Err.Description() + "&sql=" + Sql)
                End Try


                Try
                    ' Loads the single vehicle matching both number and company. If no row
                    ' matches, the first Item access throws and the catch redirects with err=161
                    ' and the vehicle number as ref.
                    Sql = "Select	Identificador, Descripcion, Placas, CreditoMax, CargaMax, CargaMaxPeriodo, FechaCaducidad, " & _
                    "DiasAutSem, DiasAut, HorasAut, VentasUltimoPeriodo, EstadoOper,NumDepto,SecDespacho,TipoPeriodo,UnidadDeSaldo,TipoSaldo, PresupuestoManual " & _
                    "From TVehiculos " & _
                    "Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
                    Comando.CommandText = Sql
                    Dr = Comando.ExecuteReader()
                    Dr.Read()

                    CIdentificador.Text = Trim(Dr.Item("Identificador"))

                    '---Se llena Descripcion----
                    CDescripcion.Text = Trim(Dr.Item("Descripcion"))

                    CPlacas.Text = Trim(Dr.Item("Placas"))

                    ' Amounts are rounded to two decimals for display, e.g. 1234.567 becomes
                    ' 1234.57.
                    CCreditoMax.Value = Math.Round(Dr.Item("CreditoMax"), 2)

                    CCargaMax.Text = Dr.Item("CargaMax")

                    ' The period limit goes both to the visible box and to the hidden
                    ' CCargaMaxPeriodo2.
                    CCargaMaxPeriodo.Text = Math.Round(Dr.Item("CargaMaxPeriodo"), 2)
                    CCargaMaxPeriodo2.Value = Math.Round(Dr.Item("CargaMaxPeriodo"), 2)

                    ' The update later parses this text under SET DATEFORMAT dmy, so the date
                    ' round-trips only when the server's short date pattern puts the day first.
                    CFechaCaducidad.Value = FormatDateTime(Dr.Item("FechaCaducidad"), DateFormat.ShortDate)
                    ' Each list is positioned on the item whose value equals the stored column;
                    ' when the value is absent, FindByValue gives Nothing and IndexOf gives -1.
                    CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByValue(Dr.Item("EstadoOper")))
                    DropDepto.SelectedIndex = DropDepto.Items.IndexOf(DropDepto.Items.FindByValue(Dr.Item("NumDepto")))
                    CSecDespVehi.SelectedIndex = CSecDespVehi.Items.IndexOf(CSecDespVehi.Items.FindByValue(Dr.Item("SecDespacho")))
                    CTipoPeriodo.SelectedIndex = CTipoPeriodo.Items.IndexOf(CTipoPeriodo.Items.FindByValue(Dr.Item("TipoPeriodo")))
                    CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(Dr.Item("UnidadDeSaldo")))
                    CVentasUltimoPeriodo.Text = Math.Round(Dr.Item("VentasUltimoPeriodo"), 2)
                    ' The three unit labels copy the unit selected just above, so they must follow
                    ' that selection.
                    TUnidadDeSaldo1.Text = CUnidadDeSaldo.SelectedItem.Text
                    TUnidadDeSaldo2.Text = CUnidadDeSaldo.SelectedItem.Text
                    TUnidadDeSaldo3.Text = CUnidadDeSaldo.SelectedItem.Text
                    ' Keeps the pre-edit credit as text with two decimals plus the unit, e.g. 1500
                    ' with unit text U gives "1,500.00 U" under a culture using comma grouping; it
                    ' becomes the "before" part of the log line on save.
                    CCreditoMaxAnt.Text = FormatNumber(CCreditoMax.Value, 2) & " " & Trim(TUnidadDeSaldo1.Text)
                    CTipoSaldo.SelectedIndex = CTipoSaldo.Items.IndexOf(CTipoSaldo.Items.FindByValue(Dr.Item("TipoSaldo")))
                    ' Rounded to a whole number with Math.Round's default to-even rule, so 2.5
                    ' gives 2 and 3.5 gives 4.
                    CPresupuestoManual.Text = Math.Round(Dr.Item("PresupuestoManual"))
                    ' DiasAut holds 31 monthly flags and DiasAutSem holds 7 weekly flags. If the
                    ' monthly string is all zeros, the weekly mode is shown (7). Otherwise, if the
                    ' weekly string is all zeros, the monthly mode is shown (31). Otherwise both
                    ' are kept and DiasAutorizados is -1.
                    If Dr.Item("DiasAut") = "0000000000000000000000000000000" Then
                        BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal"
                        DiasAutorizados.Text = "7"
                        VarDiasAutorizadosSemanal.Value = Dr.Item("DiasAutSem")
                        VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                        RadioDiasAutorizados2.Checked = True
                    ElseIf Dr.Item("DiasAutSem") = "0000000" Then
                        BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual"
                        DiasAutorizados.Text = "31"
                        VarDiasAutorizadosMensual.Value = Dr.Item("DiasAut")
                        VarDiasAutorizadosSemanal.Value = "0000000"
                        RadioDiasAutorizados1.Checked = True
                        RadioDiasAutorizados2.Checked = False
                    Else
                        BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal y Mensual"
                        DiasAutorizados.Text = "-1"
                        VarDiasAutorizadosSemanal.Value = Dr.Item("DiasAutSem")
                        VarDiasAutorizadosMensual.Value = Dr.Item("DiasAut")
                    End If
                    BtnDiasAutorizados.Attributes("onclick") = "cambiar_dias_autorizados(6)"
                    ' Each radio switches the button caption and calls the page's client functions
                    ' ver and QuitarTodos with panel and mode numbers.
                    RadioDiasAutorizados1.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Mensual';ver('T2',6);QuitarTodos(2);"
                    RadioDiasAutorizados2.Attributes("onclick") = "document.forma.BtnDiasAutorizados.value = 'Dias Autorizados Semanal';ver('T2',5);QuitarTodos(4);"
                    BtnProductosAutorizados.Attributes("onclick") = "ver('T2',7)"
                    BtnHorasAutorizadas.Attributes("onclick") = "ver('T2',8)"
                    ' The hours string is held in a hidden field and written back unchanged unless
                    ' client script edits it.
                    VarHorasAutorizadas.Value = Dr.Item("HorasAut")
                    Dr.Close()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=161&ref=" + CNumVehiculo.Text + "&error=" + Err.Description() + "&sql=" + Sql)
                End Try

                ' TipoRegistro 'v' selects the vehicle rows of TProductosAut, matched by
                ' NumRegistro against the vehicle number.
                Try
                    'Llenando DropDownList de Productos Autorizados
                    Sql = "Select Producto, Descripcion From TProductos " & _
                    "Where Producto in (Select Producto From TProductosAut " & _
                    "Where NumRegistro = @NumVehiculo and TipoRegistro = 'v')"
                    ' A new adapter is built because this query needs @NumVehiculo, which the
                    ' earlier adapter lacks; it uses the connection that is still open.
                    Adaptador = New SqlClient.SqlDataAdapter(Sql, Cn)
                    Adaptador.SelectCommand.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
                    Adaptador.Fill(Ds, "Productos")
                    ProductosAut.DataTextField = "Descripcion"
                    ProductosAut.DataValueField = "Producto"
                    ProductosAut.DataSource = Ds.Tables("Productos").DefaultView
                    ProductosAut.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-2&err=167&error=" + Err.Description() + "&sql=" + Sql)
                Finally
                    ' The reader was already closed after the vehicle fields, and closing it again
                    ' has no effect.
                    Dr.Close()
                End Try

                Try
                    ' Lists every product above 0 that is not authorized for this vehicle, so each
                    ' positive product appears in exactly one of the two list boxes. The adapter's
                    ' @NumVehiculo is reused.
                    Sql = "Select Producto, RTrim(Descripcion) as Descripcion From TProductos " & _
                    "Where Producto > 0 and Producto not in(Select Producto From TProductos " & _
                    "Where Producto in (Select Producto From TProductosAut " & _
                    "Where NumRegistro = @NumVehiculo and TipoRegistro = 'v'))"
                    Adaptador.SelectCommand.CommandText = Sql
                    Adaptador.Fill(Ds, "TProductos")
                    ProductosDisp.DataTextField = "Descripcion"
                    ProductosDisp.DataValueField = "Producto"
                    ProductosDisp.DataSource = Ds.Tables("TProductos").DefaultView
                    ProductosDisp.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=28&error=" + Err.Description() + "&sql=" + Sql)
                End Try


                Try
                    ' Takes the price of one authorized product (Top 1 with no ORDER BY, so any of
                    ' them) for the client script. If the vehicle has none, Read returns False,
                    ' Item throws, and the inner block falls back to product 1's price.
                    Sql = "Select Top 1 Precio From TProductos " & _
                    "Where Producto in (Select Producto From TProductosAut " & _
                    "Where NumRegistro = @NumVehiculo and TipoRegistro = 'v')"
                    Comando.CommandText = Sql
                    Dr = Comando.ExecuteReader()
                    Dr.Read()
                    CProducto.Text = Dr.Item("Precio")
                    Dr.Close()
                Catch
                    Try
                        Sql = "Select Top 1 Precio From TProductos Where Producto = 1"
                        Comando.CommandText = Sql
                        ' The reader from the failed attempt may still be open, and the connection
                        ' cannot run another command until it is closed.
                        Dr.Close()
                        Dr = Comando.ExecuteReader()
                        Dr.Read()
                        CProducto.Text = Dr.Item("Precio")
                        Dr.Close()
                    Catch
                        ' Only when the fallback also fails does the page redirect with err=28.
                        Response.Redirect(Application("PaginaError") + "?back=-2&err=28&error=" + Err.Description() + "&sql=" + Sql)
                    End Try
                End Try

                ' The price text is inserted into the script call as a literal argument, exactly
                ' as the server formatted Precio.
                CUnidadDeSaldo.Attributes("onchange") = "ajustar_presupuesto_disponible(document.forma.CUnidadDeSaldo,document.forma.CCreditoMax," & CProducto.Text & ",document.forma.TUnidadDeSaldo1,document.forma.CPresupuestoManual,document.forma.TUnidadDeSaldo2,document.forma.CCargaMaxPeriodo,document.forma.CVentasUltimoPeriodo,document.forma.TUnidadDeSaldo3);"
                ' Editing the period limit recalculates the available budget in the browser on
                ' each key release.
                CCargaMaxPeriodo.Attributes("onkeyup") = "ajustar_presupuesto_disponible2(document.forma.CCreditoMax,document.forma.CCargaMaxPeriodo,document.forma.CUnidadDeSaldo,document.forma.CPresupuestoManual,document.forma.CVentasUltimoPeriodo);"
                LSemana2.Text = "Dias Autorizados Semanal"
                LMes2.Text = "Dias Autorizados Mensual"
                LHoras1.Text = "Horas Autorizadas"
                ' Cancel navigates client-side to the listing, with opcion=32.
                BtnCancelar.Attributes("onclick") = "location='/centro/remoto/vehiculosremoto/listar_vehiculos_remoto.aspx?opcion=32';"
                ' The checkbox keeps its markup state unless the previous save stored "0", meaning
                ' the user had unchecked printing.
                If Session("ImprimirComprobante") = "0" Then ChkImprimir.Checked = False
            End If
            ' The connection is opened on every valid request, so it is also closed here on
            ' postbacks, where nothing was queried.
            Cn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs after Page_Load on postback and reads the edited control values. All writes use one
    ''' connection, one transaction and one command whose parameter collection only grows; any
    ''' failure rolls back, closes and redirects, and the commit comes only after every step
    ''' succeeds.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Cadena, CadenaBit, MasBitacora, NumDepto As String
        Dim Cn As SqlClient.SqlConnection
        Dim Conexion, Sql As String
        Dim T As SqlClient.SqlTransaction
        Dim Comando As New SqlClient.SqlCommand
        Dim i As Integer
        Dim ProdA As Array
        Dim Dr As SqlClient.SqlDataReader
        Conexion = Application("Conexion")
        Comando.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
        ' The company is taken from session, not from the form.
        Comando.Parameters.AddWithValue("@NumEmpresa", CStr(Session.Item("Empresa_Remoto")))

        ' Remembers the print choice so the next load (Page_Load) restores it.
        If ChkImprimir.Checked = True Then Session.Item("ImprimirComprobante") = "1" Else Session.Item("ImprimirComprobante") = "0"

        Try
            Cn = New SqlClient.SqlConnection(Conexion)
            Cn.Open()
            T = Cn.BeginTransaction()
            Comando.Connection = Cn
            ' SqlClient requires each command on a connection with a pending local transaction to
            ' carry that transaction, so this is set before the first query.
            Comando.Transaction = T
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0")
        End Try

        'Aqui se Verifica que No se Haya Cambiado el Departamento del Vehiculo
        Sql = "Select NumDepto From TVehiculos " & _
        "Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
        Try
            Comando.CommandText = Sql
            Dr = Comando.ExecuteReader()
            Dr.Read()
            ' Reads the department currently stored, inside the transaction.
            NumDepto = Dr.Item("NumDepto")
            Dr.Close()
        Catch
            Cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=161&ref2=No se Encontro el Departamento del Vehiculo&error=" + Err.Description() + "&sql=" + Sql)
        End Try

        ' The save goes ahead only when the stored department equals the session's department. For
        ' example, session 4 with stored 4 continues, while stored 7 falls to the Else branch,
        ' which closes without committing.
        If Session.Item("Depto_Remoto") = NumDepto Then
            Comando.Parameters.AddWithValue("@NumDepto", DropDepto.SelectedItem.Value)
            ' When the dropdown changed the department, every TMovs row of this vehicle is moved
            ' first, filtered by NumVehiculo alone, inside the same transaction.
            If NumDepto <> DropDepto.SelectedItem.Value Then
                'Aqui se Actualiza al Departamento Nuevo a Todos los Movimientos de el Vehiculo
                '-------Actualizando al nuevo Departamento------
                Try
                    Sql = "Update TMovs set NumDepto = @NumDepto Where NumVehiculo = @NumVehiculo"
                    Comando.CommandText = Sql
                    Comando.ExecuteNonQuery()
                Catch
                    T.Rollback()
                    Cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=400&ref=Movimientos del Vehiculo no Actualizados, por cambio de Departamento&error=" + Err.Description() + "&sql=" + Sql)
                End Try
            End If
            CIdentificador.Text = DropDepto.SelectedItem.Value
            ' An empty credit or period limit becomes the column name, so the dynamic SQL assigns
            ' the column to itself and keeps the stored value; e.g. an empty credit yields
            ' "CreditoMax = CreditoMax".
            If CCreditoMax.Value = "" Then CCreditoMax.Value = "CreditoMax"
            If CCargaMaxPeriodo.Text = "" Then CCargaMaxPeriodo.Text = "CargaMaxPeriodo"
            'Se Registran los Dias Autorizados
            If RadioDiasAutorizados2.Checked = True Then
                VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
            Else
                VarDiasAutorizadosSemanal.Value = "0000000"
            End If

            ' SET DATEFORMAT dmy runs in the same batch, so the text date in @FechaCaducidad is
            ' parsed with the day first.
            Sql = "Set DateFormat dmy " & _
            "Update TVehiculos set NumDepto = @NumDepto, Descripcion = @Descripcion, " & _
            "Placas = @Placas, CargaMax= @CargaMax, " & _
            "CreditoMax = " & If(CCreditoMax.Value = "CreditoMax", "CreditoMax", "@CreditoMax") & ", TipoPeriodo = @TipoPeriodo, " & _
            "EstadoOper = @EstadoOper, SecDespacho = @SecDespacho, " & _
            "CargaMaxPeriodo = " & If(CCargaMaxPeriodo.Text = "CargaMaxPeriodo", "CargaMaxPeriodo", "@CargaMaxPeriodo") & ", FechaCaducidad = @FechaCaducidad"
            ' The unit is written only for balance types 0 and 1; for other types the stored unit
            ' is left untouched.
            If CTipoSaldo.SelectedItem.Value.ToString = "0" Or CTipoSaldo.SelectedItem.Value.ToString = "1" Then
                Sql = Sql & ", UnidadDeSaldo = @UnidadDeSaldo"
                Comando.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value)
            End If
            Sql = Sql & ", TipoSaldo = @TipoSaldo" & _
            ", DiasAutSem = @DiasAutSem" & _
            ", DiasAut = @DiasAut" & _
            ", HorasAut = @HorasAut" & _
            " Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
            ' Values are passed as strings from the controls and SQL Server converts them to the
            ' column types; a conversion failure surfaces as err=241.
            Comando.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
            Comando.Parameters.AddWithValue("@Placas", CPlacas.Text)
            Comando.Parameters.AddWithValue("@CargaMax", CCargaMax.Text)
            Comando.Parameters.AddWithValue("@CreditoMax", CCreditoMax.Value)
            Comando.Parameters.AddWithValue("@TipoPeriodo", CTipoPeriodo.SelectedItem.Value)
            Comando.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value)
            Comando.Parameters.AddWithValue("@SecDespacho", CSecDespVehi.SelectedItem.Value)
            Comando.Parameters.AddWithValue("@CargaMaxPeriodo", CCargaMaxPeriodo.Text)
            Comando.Parameters.AddWithValue("@FechaCaducidad", CFechaCaducidad.Value)
            Comando.Parameters.AddWithValue("@TipoSaldo", CTipoSaldo.SelectedItem.Value)
            Comando.Parameters.AddWithValue("@DiasAutSem", VarDiasAutorizadosSemanal.Value)
            Comando.Parameters.AddWithValue("@DiasAut", VarDiasAutorizadosMensual.Value)
            Comando.Parameters.AddWithValue("@HorasAut", VarHorasAutorizadas.Value)

            Comando.CommandText = Sql
            Try
                Comando.ExecuteNonQuery()
            Catch
                T.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=241&ref=" + CNumVehiculo.Text() + "&error=" + Err.Description() + "&sql=" + Sql)
            End Try

            'Aqui se Actualizaran los Productos Autorizados
            Dim strProducto As New String("")
            ' strProductoAut collects the stored product codes as a comma-terminated list such as
            ' "3,12,", and strProducto collects the parameter names of the submitted products for
            ' the NOT IN delete.
            Dim strProductoAut As New String("")

            ' A multi-select posts its values joined by commas, e.g. "3,7". An empty field gives a
            ' zero-length array, so the Length checks below take the delete-all path.
            If Request("ProductosAut") <> "" Then
                ProdA = Split(Request("ProductosAut"), ",")
            Else
                ProdA = Array.CreateInstance(GetType(Int32), 0)
            End If
            Sql = "Select Producto From TProductosAut " & _
            "Where TipoRegistro = 'v' and NumRegistro = @NumVehiculo"
            Comando.CommandText = Sql
            Dr = Comando.ExecuteReader()
            While Dr.Read()
                ' Producto is read as a 16-bit integer.
                strProductoAut = strProductoAut & Dr.GetInt16(0).ToString & ","
            End While
            Dr.Close()
            If ProdA.Length <> 0 Then
                For i = 0 To ProdA.Length - 1
                    ' Every submitted code gets its own parameter (@Prod0, @Prod1, and so on)
                    ' whether or not it is inserted, because all of them are reused in the NOT IN
                    ' list.
                    Comando.Parameters.AddWithValue("@Prod" & i, ProdA.GetValue(i).ToString)
                    ' Both sides are padded with commas so that code 2 does not match inside 12:
                    ' ",2," is not found in ",3,12,", so 2 is inserted, while ",12," is found and
                    ' skipped.
                    If InStr("," & strProductoAut, "," & ProdA.GetValue(i).ToString & ",") = 0 Then
                        Try
                            ' Positional insert: the three values fill the table's columns in
                            ' declaration order.
                            Comando.CommandText = "Insert Into TProductosAut Values ('v',@NumVehiculo,@Prod" & i & ")"
                            Comando.ExecuteNonQuery()
                        Catch
                            T.Rollback()
                            Cn.Close()
                            Response.Redirect(Application("PaginaError") + "?back=-1&err=119&ref=" + ProdA.GetValue(i).ToString() + "&error=" + Err.Description() + "&sql=" + Sql)
                        End Try
                    End If
                    'strProducto Contiene a todos los productos autorizados
                    If strProducto <> "" Then strProducto = strProducto & ","
                    strProducto = strProducto & "@Prod" & i
                Next
            End If
            'Hasta Aqui se Actualizaron los Productos Autorizados
            'Aqui se Borraran los productos que se hayan quitado
            If ProdA.Length = 0 Then
                Try
                    Comando.CommandText = "Delete TProductosAut Where TipoRegistro = 'v' and NumRegistro = @NumVehiculo"
                    Comando.ExecuteNonQuery()
                Catch
                    T.Rollback()
                    Cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=207&ref=1&ref2=" + CNumVehiculo.Text() + "&error=" + Err.Description() + "&sql=" + Sql)
                End Try
            Else
                Try
                    Comando.CommandText = "Delete TProductosAut Where TipoRegistro = 'v' and Producto Not In (" & strProducto.ToString & ") and NumRegistro = @NumVehiculo"
                    Comando.ExecuteNonQuery()
                Catch
                    T.Rollback()
                    Cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=207&ref=" + strProducto.ToString() + "&ref2=" + CNumVehiculo.Text + "&error=" + Err.Description() + "&sql=" + Sql)
                End Try
            End If

            'Hasta Aqui se Borraron los Productos Eliminados
            Dr.Close()

            Try
                ' Re-reads the row just updated, inside the transaction. MasBitacora joins with
                ' commas two letters of the balance type, one letter of the period type,
                ' Str(CargaMaxPeriodo) and one letter of the unit. Str pads to ten characters,
                ' which is why spaces are stripped next.
                Sql = "Select	CreditoMax, " & _
                "MasBitacora=(Select Left(Descripcion,2) From TTipoSaldo Where TipoSaldo = TVehiculos.TipoSaldo)+','+ " & _
                "(Select Left(Descripcion,1) From TTipoPeriodo Where TipoPeriodo = TVehiculos.TipoPeriodo)+','+ " & _
                "Str(CargaMaxPeriodo)+','+ " & _
                "(Select Left(Descripcion,1) From TTUnidadDeSaldo Where UnidadDeSaldo = TVehiculos.UnidadDeSaldo), " & _
                "DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TVehiculos.UnidadDeSaldo) " & _
                "From TVehiculos " & _
                "Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
                Comando.CommandText = Sql
                Dr = Comando.ExecuteReader()
                Dr.Read()
                ' Cadena is the new credit, rounded to two decimals, followed by the unit's full
                ' description.
                Cadena = Math.Round(Dr.Item("CreditoMax"), 2).ToString + " " + Dr.Item("DUnidadDeSaldo")
                MasBitacora = Replace(Dr.Item("MasBitacora"), " ", "")
            Catch
                T.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            Finally
                Dr.Close()
            End Try
            ' Log line format: the plates, "Modificacion", the old credit text, "-->", the new
            ' credit and unit, then the MasBitacora summary.
            CadenaBit = Trim(CPlacas.Text) & " Modificacion " & CCreditoMaxAnt.Text & " --> " & Cadena & " " & MasBitacora
            Try
                Sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) " & _
                "Values (-1,@NumEmpresa,@NumVehiculo,@Bitacora)"
                Comando.Parameters.AddWithValue("@Bitacora", CadenaBit)
                Comando.CommandText = Sql
                Comando.ExecuteNonQuery()
            Catch
                T.Rollback()
                Cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificar Vehiculo: " + CDescripcion.Text + "&error=" + Err.Description.ToString() + "&sql=" + Sql)
            End Try

            Try
                ' A failed commit is rolled back and redirected with err=146, and Finally closes
                ' the connection in both cases.
                T.Commit()
            Catch
                T.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=146&error=" + Err.Description() + "&sql=" + Sql)
            Finally
                Cn.Close()
            End Try
            ' With printing on, the listing URL is saved in Session("URL") and the browser goes to
            ' the receipt page, which receives the vehicle, the old credit and the log line in the
            ' query string.
            If ChkImprimir.Checked = True Then
                Session.Item("URL") = "/centro/remoto/vehiculosremoto/listar_vehiculos_remoto.aspx?opcion=32" & _
                "&NumVehiculo=" & CNumVehiculo.Text & "&Pagina=1"
                Response.Redirect("/centro/comunes/comprobante_modificacion.aspx?NumVehiculo=" & CNumVehiculo.Text & _
                "&CreditoMaxAnt=" & CCreditoMaxAnt.Text & "&Bitacora=" & CadenaBit & "&NumUsuario=-1")
            Else
                Response.Redirect("/centro/remoto/vehiculosremoto/listar_vehiculos_remoto.aspx?opcion=32" & _
                "&NumVehiculo=" & CNumVehiculo.Text & "&Pagina=1")
            End If
        Else
            ' On a department mismatch, closing the connection discards the uncommitted
            ' transaction and the page renders again without saving.
            Cn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Server-side cancel returns to the listing positioned on this vehicle, on page 1.
    ''' </summary>
    Private Sub BtnCancelar_ServerClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.ServerClick
        Response.Redirect("/centro/remoto/vehiculosremoto/listar_vehiculos_remoto.aspx?opcion=32" & _
        "&NumVehiculo=" & CNumVehiculo.Text & "&Pagina=1")
    End Sub
End Class
