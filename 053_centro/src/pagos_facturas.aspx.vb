Imports System.Web.UI.Page
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls.Label
Imports System.Web.UI.WebControls.DataGrid
Imports System.Web.UI.WebControls.CheckBox
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing

''' <summary>
''' Lets a user who holds the required privilege find a client company, list its pending invoices
''' and record payments. Payments are made either for one chosen invoice or by spreading an entered
''' amount over the oldest invoices first. Page_Load revalidates the identifier and privilege on
''' every request, before any button handler runs. The company search leads to DoDataBindFacturas,
''' and choosing a row fills the fields that BtnAceptar passes to PagarFactura. The amount flow runs
''' through DoDataBindFacturasPorMonto, BtnRecalcular and BtnPagarEstasFacturas, which calls
''' PagarFactura once per checked row. Session carries the search text, the last movement and the
''' last payment date and time, which become the defaults for the next entry.
''' </summary>
Public Class pagos_facturas
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The identifier is recomputed on each request from the session id, its previous
            ' Session value and the posted idenvalidar2 field, then echoed into the idenvalidar
            ' control so the next post sends it back; any exception goes to the error page with
            ' the message appended.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' The adaptador control mirrors the session id on every request, including postbacks.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim SELVOTO As New ClassSelvoto
        ' The privilege check runs on every postback too, so a suspension or revoked privilege
        ' takes effect on the user's next click; a result outside the four handled cases falls
        ' through without redirecting and leaves LUsuario and CNumUsuario unchanged.
        Dim Permiso As Integer = SELVOTO.Permiso(Application("Conexion"), Session("idenvalidar"), 87)
        Select Case Permiso
            Case 0  'ERROR de Conección
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'No tienen Privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Aplicar Pagos"
                Session("mensaje3") = "Opcion: Aplicar Pagos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1  'Tiene Privilegios
                LUsuario.Text = SELVOTO.SobreNombre
                CNumUsuario.Text = SELVOTO.NumUsuario
            Case 2  'Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Defaults are set only on first load, so later postbacks keep what the user typed; after
        ' a payment both date/time pairs reuse the stored date and hour, so consecutive entries
        ' share one date.
        If Page.IsPostBack = False Then
            If Session("FechaFacturacion") <> "" Then
                CFecha.Text = Session("FechaFacturacion")
                CHora.Text = Session("HoraFacturacion")
                CFecha2.Text = Session("FechaFacturacion")
                CHora2.Text = Session("HoraFacturacion")
            Else
                CFecha.Text = FormatDateTime(Now, DateFormat.ShortDate)
                CHora.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
                CFecha2.Text = FormatDateTime(Now, DateFormat.ShortDate)
                CHora2.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
            End If
            ' The comparison values are today and the same day twelve months earlier, for both the
            ' single-invoice and the by-amount date fields; they are computed only on first load.
            REFechaCaducidadMayor.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
            REFechaCaducidadMenor.ValueToCompare = FormatDateTime(DateAdd(DateInterval.Month, -12, Now), DateFormat.ShortDate)
            REFechaCaducidadMayor2.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
            REFechaCaducidadMenor2.ValueToCompare = FormatDateTime(DateAdd(DateInterval.Month, -12, Now), DateFormat.ShortDate)

            ' Each keypress in these boxes hands the named button to the client function
            ' submitbuscar, and the search boxes also set the form field Avance to 1.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');document.forma.Avance.value=1")
            CDescripcion.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnAceptar');")
            Javascript.SetFocusControl("CBusqueda", Me.Page)
            CNumFacturaBuscar.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarFactura');document.forma.Avance.value=1")
            CMonto.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarPorMonto');document.forma.Avance.value=1")
        End If
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        'Buscar la Empresa
        BuscarEmpresas()
    End Sub

    ''' <summary>
    ''' The company, list and movement panels are hidden first so results from a previous company
    ''' don't stay on screen; the search text goes to Session because DoDataBind reads it from
    ''' there, not from the textbox.
    ''' </summary>
    Protected Sub BuscarEmpresas()
        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        PanelMovimiento.Visible = False
        Session("CBusqueda") = CBusqueda.Text
        DoDataBind()
    End Sub

    ''' <summary>
    ''' At most three companies are returned, and the row count picks the next step: none shows an
    ''' alert, one is selected at once and its invoices are loaded, and more show the list to choose
    ''' from. An empty search matches every company of type 2 and returns the first three by name.
    ''' </summary>
    Protected Sub DoDataBind()
        'Hacer la Busqueda con palabras claves
        Dim ConexionBD As String = Application("Conexion")
        Dim AdaptadorDatos As SqlDataAdapter
        Dim Con As SqlConnection

        ' Response.Redirect ends the response by default, so a failed open never reaches the query
        ' with Con left as Nothing.
        Try
            Con = New SqlConnection(ConexionBD)
            Con.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Dim sSQL As String
        Dim info As DataSet
        Try
            sSQL = "Select Top 3 NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper " _
                & "From TEmpresas " _
                & "Where TipoEmpresa in (2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " _
                & "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " _
                & "Order By RazonSocial"
            AdaptadorDatos = New SqlDataAdapter(sSQL, Con)
            ' The server wraps the parameter in %, so "ABC" matches any name, acronym or RFC
            ' containing ABC; % or _ typed by the user still act as LIKE wildcards.
            AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            info = New DataSet
            AdaptadorDatos.Fill(info, "TEmpresas")

            DatosEmpresa.DataSource = info.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            ' A row whose second cell reads "0" is drawn white on red, and one reading "2" is
            ' drawn red on white; any other value keeps the grid's default style.
            For i As Integer = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then 'Suspendido por Baja
                    DatosEmpresa.Items(i).BackColor = Drawing.Color.Red
                    DatosEmpresa.Items(i).ForeColor = Drawing.Color.White
                ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then  'Otras
                    DatosEmpresa.Items(i).BackColor = Drawing.Color.White
                    DatosEmpresa.Items(i).ForeColor = Drawing.Color.Red
                End If
            Next i
        Catch
            ' The connection is closed before redirecting, because the redirect skips the Close at
            ' the end of the method.
            Con.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + sSQL)
        End Try

        'Checar si existen Solicitudes de esta Empresa
        If DatosEmpresa.Items.Count = 0 Then
            Mensaje.alert("No se Encontro Ninguna Empresa")
        ElseIf DatosEmpresa.Items.Count = 1 Then 'Sólo Buscar Solicitudes de esa Empresa
            PanelResultadosFacturas.Visible = False
            PanelResultadosMonto.Visible = False
            ' Cells 0, 2 and 3 are taken as the company number, acronym and name; the same
            ' positions are read in DatosEmpresa_ItemCommand.
            CNumEmpresa.Text = DatosEmpresa.Items(0).Cells(0).Text
            LSiglas.Text = DatosEmpresa.Items(0).Cells(2).Text
            LRazonSocial.Text = DatosEmpresa.Items(0).Cells(3).Text
            PanelEmpresas.Visible = False
            PanelEmpresa.Visible = True
            PanelMovimiento.Visible = True

            DoDataBindFacturas(CNumEmpresa.Text, 0)
        Else    'Más de una Empresa, Dar la Lista
            PanelEmpresas.Visible = True
        End If
        ' This connection is used only for the company query; DoDataBindFacturas opens and closes
        ' its own.
        Con.Close()
    End Sub

    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        ' The comparison is textual, so "10" > "0" is true, while an empty cell or "0" fails and
        ' the click does nothing.
        If e.Item.Cells(0).Text > "0" Then
            PanelResultadosFacturas.Visible = False
            PanelResultadosMonto.Visible = False
            CNumEmpresa.Text = e.Item.Cells(0).Text
            LRazonSocial.Text = e.Item.Cells(3).Text
            LSiglas.Text = e.Item.Cells(2).Text
            PanelEmpresas.Visible = False
            ' The payment panel is hidden so an invoice chosen for the previous company is not
            ' left ready to pay.
            PanelPago.Visible = False
            PanelEmpresa.Visible = True
            PanelMovimiento.Visible = True

            'Hacer la Busqueda de las Facturas Pendientes
            DoDataBindFacturas(CNumEmpresa.Text, 0)
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' The invoice, series and amount come from DatosFacturas_ItemCommand, so the amount is the
        ' invoice's full outstanding balance; the date and hour are joined with a space into one
        ' string for the stored procedure.
        PagarFactura(CNumFactura.Text, CNumSerie.Text, LMontoPagar.Text, CFecha.Text & " " & Fechas.Hora5(CHora.Text), CDescripcion.Text)

        ' These lines run only if PagarFactura returned, because every failure inside it
        ' redirects; the saved date and hour become the next first-load defaults.
        Session("UltimoMovimiento") = "Pago Factura: " & LNumFactura.Text & ", Monto:" & LMontoPagar.Text
        LUltimoMovimiento.Text = Session("UltimoMovimiento")
        Session("FechaFacturacion") = CFecha.Text
        Session("HoraFacturacion") = CHora.Text

        CBusqueda.Text = ""
        CMonto.Text = ""
        CDescripcion.Text = ""
        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        PanelMovimiento.Visible = False
    End Sub

    ''' <summary>
    ''' The text arguments the callers pass are converted to Integer and Double on the call, so
    ''' non-numeric text fails before any connection opens. The payment and its log row share one
    ''' transaction, so they commit or roll back together. Each call has its own transaction, so in
    ''' the multi-invoice loop earlier payments stay committed if a later one fails.
    ''' </summary>
    Protected Sub PagarFactura(ByVal NumFactura As Integer, ByVal NumSerie As Integer, ByVal MontoAPagar As Double, ByVal Fecha As String, ByVal Descripcion As String)
        'Insertar el Pago de la Factura
        Dim CmdPagar As New SqlCommand
        Dim sSQL As String
        Dim ConexionBD As String = Application("Conexion")
        Dim ConTrans As SqlTransaction
        Dim Conex As SqlConnection

        Try
            Conex = New SqlConnection(ConexionBD)
            Conex.Open()
            ConTrans = Conex.BeginTransaction()
            'Pagar la Factura
            CmdPagar.Connection = Conex
            CmdPagar.Transaction = ConTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' Set Dateformat dmy makes the server read the @Fecha string with the day first,
            ' matching the short date the page shows.
            sSQL = "Set Dateformat dmy " _
                & "Exec PagoFactura @NumUsuario, @NumSerie, @NumFactura, @MontoAPagar, @Descripcion, @Fecha"
            CmdPagar.CommandText = sSQL
            CmdPagar.Parameters.Clear()
            CmdPagar.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            CmdPagar.Parameters.AddWithValue("@NumSerie", NumSerie)
            CmdPagar.Parameters.AddWithValue("@NumFactura", NumFactura)
            CmdPagar.Parameters.AddWithValue("@MontoAPagar", MontoAPagar)
            ' Left cuts the description to 30 characters; shorter or empty text passes unchanged.
            CmdPagar.Parameters.AddWithValue("@Descripcion", Left(Descripcion, 30))
            CmdPagar.Parameters.AddWithValue("@Fecha", Fecha)
            CmdPagar.ExecuteNonQuery()
        Catch
            ConTrans.Rollback()
            Conex.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sSQL)
        End Try

        Try
            ' The log insert uses the same command object and transaction as the payment, so a
            ' failure here rolls the payment back too.
            sSQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumFactura, Descripcion) Values (@NumUsuario,@NumEmpresa," & NumFactura.ToString & ",'Pago Factura: " & NumFactura.ToString & "')"
            CmdPagar.CommandText = sSQL
            CmdPagar.Parameters.Clear()
            CmdPagar.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            CmdPagar.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            CmdPagar.ExecuteNonQuery()
        Catch
            ConTrans.Rollback()
            Conex.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Pago a Factura: " + LNumFactura.Text + "&error=" + Err.Description + "&sql=" + sSQL)
        End Try

        Try
            ' Finally closes the connection whether the commit succeeds or fails and redirects.
            ConTrans.Commit()
        Catch
            ConTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=501&error=" + Err.Description + "&sql=" + sSQL)
        Finally
            Conex.Close()
        End Try
    End Sub

    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click
        PanelPago.Visible = False
        PanelResultadosFacturas.Visible = True
        PanelResultadosMonto.Visible = False
        ' A blank invoice box lists the pending invoices, just as passing 0 does; otherwise the
        ' typed text must convert to Integer.
        If CNumFacturaBuscar.Text.Trim = "" Then
            DoDataBindFacturas(CNumEmpresa.Text, 0)
        Else
            DoDataBindFacturas(CNumEmpresa.Text, CNumFacturaBuscar.Text)
        End If
    End Sub

    ''' <summary>
    ''' A NumFactura greater than 0 looks up that one invoice, and 0 or less lists the three oldest
    ''' pending ones. "Pending" means not cancelled and Monto &gt; MontoPagado + 1, so a balance of
    ''' one unit or less counts as paid: Monto 100 and MontoPagado 99.5 gives 100 &gt; 100.5, which
    ''' is false, so the invoice is excluded. FechaEmision is cut to yyyy-mm-dd.
    ''' </summary>
    Protected Sub DoDataBindFacturas(ByVal NumEmpresa As Integer, ByVal NumFactura As Integer)
        PanelResultadosFacturas.Visible = True
        Dim CmdFacturas As New SqlCommand
        Dim ConexionBD As String = Application("Conexion")
        Dim Con As SqlConnection
        Dim DrFacturas As SqlDataReader
        Dim sSQL As String

        Try
            Con = New SqlConnection(ConexionBD)
            Con.Open()
            CmdFacturas.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        Try
            If NumFactura > 0 Then
                'Buscar la Factura Específica
                sSQL = "Set DateFormat dmy Select NumFactura, TFacturas.NumSerie, Monto, Adeudo = Monto-MontoPagado, " _
                    & " Factura = LTrim(RTrim(TSeriesFact.Descripcion)) + LTrim(RTrim(Str(NumFactura))) COLLATE Modern_Spanish_CI_AI, " _
                    & "FechaEmision = Convert(Char(10), Fecha_Emision, 21), TTFactura.Descripcion " _
                    & "From TFacturas, TSeriesFact, TTFactura " _
                    & "Where " _
                    & "	TFacturas.NumSerie = TSeriesFact.NumSerie and TTFactura.TipoFactura = TFacturas.TipoFactura and NumEmpresa = " & NumEmpresa.ToString & " and NumFactura = " & NumFactura.ToString & " and Cancelada = 0 and Monto > MontoPagado + 1 " _
                    & "Order By Fecha_Emision"
            Else
                'Buscar las Primeras 3 Facturas Pendientes
                sSQL = "Set DateFormat dmy Select Top 3 NumFactura, TFacturas.NumSerie, Monto, Adeudo = Monto-MontoPagado, " _
                    & " Factura = LTrim(RTrim(TSeriesFact.Descripcion)) + LTrim(RTrim(Str(NumFactura))) COLLATE Modern_Spanish_CI_AI, " _
                    & "FechaEmision = Convert(Char(10), Fecha_Emision, 21), TTFactura.Descripcion " _
                    & "From TFacturas, TSeriesFact, TTFactura " _
                    & "Where " _
                    & "	TFacturas.NumSerie = TSeriesFact.NumSerie and TTFactura.TipoFactura = TFacturas.TipoFactura and NumEmpresa = " & NumEmpresa.ToString & " and Cancelada = 0 and Monto > MontoPagado + 1 " _
                    & "Order By Fecha_Emision"
            End If

            CmdFacturas.CommandText = sSQL
            DrFacturas = CmdFacturas.ExecuteReader()

            ' The reader is consumed by DataBind before Finally closes the connection; later
            ' clicks read the rendered cells, not a new query.
            DatosFacturas.DataSource = DrFacturas
            DatosFacturas.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sSQL))
        Finally
            Con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' All pending invoices are listed, oldest first and with no row limit, and the amount in
    ''' CMonto is then allocated over them in that order. CMonto is converted to Double at the
    ''' declaration, so empty or non-numeric text fails before the connection opens.
    ''' </summary>
    Protected Sub DoDataBindFacturasPorMonto(ByVal NumEmpresa As Integer)
        PanelResultadosMonto.Visible = True

        Dim CmdFacturas As New SqlCommand
        Dim ConexionBD As String = Application("Conexion")
        Dim Con As SqlConnection
        Dim DrFacturas As SqlDataReader
        Dim Paso As Integer
        Dim sSQL As String
        Dim MontoAPagar As Double
        Dim AdeudoAPagar As Double
        Dim MontoRecalculadoTotal As Double = 0
        Dim MontoTotal As Double = CMonto.Text

        Try
            Con = New SqlConnection(ConexionBD)
            Con.Open()
            CmdFacturas.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            sSQL = "Select NumFactura, NumSerie = TFacturas.NumSerie, Monto, Adeudo = Monto-MontoPagado, " _
                    & " Factura = LTrim(RTrim(TSeriesFact.Descripcion)) + LTrim(RTrim(Str(NumFactura))) COLLATE Modern_Spanish_CI_AI, " _
                    & "FechaEmision = Convert(Char(10), Fecha_Emision, 21), TTFactura.Descripcion, MontoAPagar=0 " _
                    & "From TFacturas, TSeriesFact, TTFactura " _
                    & "Where " _
                    & "	TFacturas.NumSerie = TSeriesFact.NumSerie and TTFactura.TipoFactura = TFacturas.TipoFactura and NumEmpresa = @NumEmpresa and Cancelada = 0 and Monto > MontoPagado + 1 " _
                    & "Order By Fecha_Emision"


            CmdFacturas.CommandText = sSQL
            ' Unlike DoDataBindFacturas, the company number comes from CNumEmpresa through a
            ' parameter, so the NumEmpresa argument is not used in the query.
            CmdFacturas.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            DrFacturas = CmdFacturas.ExecuteReader()

            DatosFacturasPorPagos.DataSource = DrFacturas
            DatosFacturasPorPagos.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sSQL))
        Finally
            Con.Close()
        End Try

        ' Cell 5 holds the balance and cell 7 the amount to pay. For example, with 1500 against
        ' balances of 1000, 800 and 300, row one gets 1000 (500 left) and row two is capped to 500
        ' (0 left). Once MontoTotal is 0 the balance is no longer read, and the leftover value is
        ' capped to 0 on the next line, so later rows stay unchecked.
        For Paso = 0 To DatosFacturasPorPagos.Items.Count - 1
            If MontoTotal > 0 Then
                AdeudoAPagar = DatosFacturasPorPagos.Items(Paso).Cells(5).Text 'Adeudo de la Factura
            End If

            If AdeudoAPagar > MontoTotal Then AdeudoAPagar = MontoTotal

            If AdeudoAPagar > 0 Then
                DirectCast(DatosFacturasPorPagos.Items(Paso).FindControl("ChkPagar"), CheckBox).Checked = True
                MontoTotal -= AdeudoAPagar
                DatosFacturasPorPagos.Items(Paso).Cells(7).Text = FormatNumber(AdeudoAPagar, 2, , , )
                MontoRecalculadoTotal += AdeudoAPagar
            End If
        Next Paso
        ' FormatNumber adds grouping separators, which CDbl parses back. The total turns red when
        ' it differs from the amount entered: 5000 against balances totalling 2300 shows 2,300.00
        ' in red.
        LTotalAPagar.Text = FormatNumber(MontoRecalculadoTotal, 2, , , )
        If CDbl(LTotalAPagar.Text) <> CDbl(CMontoAUX.Text) Then
            LTotalAPagar.ForeColor = Drawing.Color.Red
        Else
            LTotalAPagar.ForeColor = Drawing.Color.Black
        End If
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Leaves the page without saving anything that is pending on screen.
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    Private Sub DatosFacturas_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFacturas.ItemCommand
        ' The same textual guard as the company grid applies. Cell 5, the full balance, becomes
        ' the amount that BtnAceptar pays.
        If e.Item.Cells(0).Text > "0" Then
            PanelPago.Visible = True
            CNumFactura.Text = e.Item.Cells(0).Text
            CNumSerie.Text = e.Item.Cells(1).Text
            LNumFactura.Text = e.Item.Cells(2).Text
            LMontoPagar.Text = e.Item.Cells(5).Text
        End If
    End Sub

    Private Sub BtnBuscarPorMonto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarPorMonto.Click
        ' CMontoAUX keeps the amount as it was when the search ran; Recalcular and the red/black
        ' check compare against it even if CMonto is edited afterwards.
        CMontoAUX.Text = CMonto.Text
        PanelResultadosFacturas.Visible = False
        PanelResultadosMonto.Visible = True
        DoDataBindFacturasPorMonto(CNumEmpresa.Text)
    End Sub


    Private Sub BtnPagarEstasFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPagarEstasFacturas.Click
        ' Refuses to pay if the checkboxes no longer match the amounts in cell 7. Unticking a row
        ' worth 500 out of a 1500 total gives a checked sum of 1000 against the label's 1500, so
        ' the user must press Recalcular first.
        If VerificarCambiosEnChekBox() = False Then
            Mensaje.alert("Hubo un Cambio en las Casillas de Verificacion de las Facturas a Pagar\n\nDebe de Recalcular el monto a Pagar, presionando el Boton Recalcular")
            Exit Sub
        End If

        Dim Paso As Integer
        Dim Facturas As String
        Dim MontoPagado As Double
        ' The CNumFactura, CNumSerie and LMontoPagar controls are reused to hold each checked
        ' row's values before its PagarFactura call. Facturas collects the invoice labels
        ' separated by commas, and MontoPagado sums the amounts for the summary.
        For Paso = 0 To DatosFacturasPorPagos.Items.Count - 1
            If DirectCast(DatosFacturasPorPagos.Items(Paso).FindControl("ChkPagar"), CheckBox).Checked Then
                CNumFactura.Text = DatosFacturasPorPagos.Items(Paso).Cells(0).Text
                CNumSerie.Text = DatosFacturasPorPagos.Items(Paso).Cells(1).Text
                LMontoPagar.Text = DatosFacturasPorPagos.Items(Paso).Cells(7).Text 'monto a pagar
                If Facturas <> "" Then Facturas &= ", "
                Facturas &= DatosFacturasPorPagos.Items(Paso).Cells(2).Text 'Factura
                MontoPagado += DatosFacturasPorPagos.Items(Paso).Cells(7).Text 'monto a pagar

                PagarFactura(CNumFactura.Text, CNumSerie.Text, LMontoPagar.Text, CFecha2.Text & " " & Fechas.Hora5(CHora2.Text), CDescripcion2.Text)
            End If
        Next Paso
        ' The summary total is written unformatted, unlike the two-decimal amounts in the grid.
        Session("UltimoMovimiento") = "Pago Facturas: " & Facturas & ", Monto:" & MontoPagado.ToString
        LUltimoMovimiento.Text = Session("UltimoMovimiento")
        Session("FechaFacturacion") = CFecha2.Text
        Session("HoraFacturacion") = CHora2.Text
        CBusqueda.Text = ""
        CMonto.Text = ""
        CDescripcion.Text = ""
        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        PanelMovimiento.Visible = False
    End Sub

    ''' <summary>
    ''' Both sums are rounded to whole units before comparing, so 1000.40 against 1000.00 still
    ''' passes because both round to 1000.
    ''' </summary>
    Protected Function VerificarCambiosEnChekBox() As Boolean
        Dim Paso As Integer
        Dim MontoPagado As Double
        For Paso = 0 To DatosFacturasPorPagos.Items.Count - 1
            If DirectCast(DatosFacturasPorPagos.Items(Paso).FindControl("ChkPagar"), CheckBox).Checked Then
                MontoPagado += DatosFacturasPorPagos.Items(Paso).Cells(7).Text 'monto a pagar
            End If
        Next Paso
        If Math.Round(MontoPagado) = Math.Round(CType(LTotalAPagar.Text, Double)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The entered amount is reallocated over the checked rows only, in grid order, and unchecked
    ''' rows get 0.00. For example, with 1500 entered and the 1000 row unticked, the 800 and 300
    ''' rows give a total of 1100, shown in red because it is not 1500.
    ''' </summary>
    Private Sub BtnRecalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRecalcular.Click
        Dim Paso As Integer
        Dim MontoRecalculadoTotal As Double = 0
        Dim MontoTotal As Double = CType(CMontoAUX.Text, Double)
        Dim AdeudoAPagar As Double
        For Paso = 0 To DatosFacturasPorPagos.Items.Count - 1
            If DirectCast(DatosFacturasPorPagos.Items(Paso).FindControl("ChkPagar"), CheckBox).Checked Then
                AdeudoAPagar = DatosFacturasPorPagos.Items(Paso).Cells(5).Text 'Adeudo de la Factura
                If AdeudoAPagar > MontoTotal Then AdeudoAPagar = MontoTotal
                If AdeudoAPagar > 0 Then
                    MontoTotal -= AdeudoAPagar
                    MontoRecalculadoTotal += AdeudoAPagar
                End If
                ' A checked row reached after the amount runs out is written as 0.00 but stays
                ' checked.
                DatosFacturasPorPagos.Items(Paso).Cells(7).Text = FormatNumber(AdeudoAPagar, 2, , , ) 'Poner la cantidad a pagar
            Else
                DatosFacturasPorPagos.Items(Paso).Cells(7).Text = FormatNumber(0, 2, , , ) 'Poner la cantidad a 0
            End If
        Next Paso

        LTotalAPagar.Text = FormatNumber(MontoRecalculadoTotal, 2, , , )
        If CDbl(LTotalAPagar.Text) <> CDbl(CMontoAUX.Text) Then
            LTotalAPagar.ForeColor = Color.Red
        Else
            LTotalAPagar.ForeColor = Color.Black
        End If
    End Sub
End Class
