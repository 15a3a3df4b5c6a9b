Imports System
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Security

''' <summary>
''' Records a payment against one invoice, identified by the NumFactura and NumSerie values in the
''' request. Page_Load refreshes the session identifier, asks ClassSelvoto.Permiso for the user's
''' status and, on the first request, presets the payment date and time and calls DatosFactura to
''' show the invoice. DatosFactura also sets the date limits for the compare validators from the
''' user's FechaCadMovs, so it depends on Page_Load having filled CNumUsuario first.
''' BtnAceptar_Click runs the PagoFactura procedure, writes a TBitacora entry, remembers the date
''' and time in session and reloads the invoice. Both buttons then return to the listing selected by
''' tipobusqueda.
''' </summary>
Public Class pago_facturas
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hidden field that carries the session identifier computed in Page_Load out to the page.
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
    ''' The four number boxes hold the keys used by every query here; CNumUsuario is filled from the
    ''' permission check rather than from the request.
    ''' </summary>
    Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumFactura As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumSerie As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As System.Web.UI.WebControls.Label
    Protected WithEvents LFactura As System.Web.UI.WebControls.Label
    Protected WithEvents LCancelada As System.Web.UI.WebControls.Label
    Protected WithEvents LConcepto As System.Web.UI.WebControls.Label
    Protected WithEvents LInfoAdicional As System.Web.UI.WebControls.Label
    Protected WithEvents LTipoPago As System.Web.UI.WebControls.Label
    Protected WithEvents LFecha_Emision As System.Web.UI.WebControls.Label
    Protected WithEvents LMonto As System.Web.UI.WebControls.Label
    Protected WithEvents LTipoFactura As System.Web.UI.WebControls.Label
    Protected WithEvents LFecha_Real As System.Web.UI.WebControls.Label
    Protected WithEvents LMontoPagado As System.Web.UI.WebControls.Label
    Protected WithEvents LUsuarioF As System.Web.UI.WebControls.Label
    Protected WithEvents LFecha_Pago As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Shows Monto minus MontoPagado as computed in SQL; BtnAceptar_Click compares this label's
    ''' text to block payments on settled invoices.
    ''' </summary>
    Protected WithEvents LAdeudo As System.Web.UI.WebControls.Label
    Protected WithEvents CMonto As System.Web.UI.WebControls.TextBox
    Protected WithEvents CDescripcion As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' CFecha and CHora are combined in BtnAceptar_Click into the day-month-year string sent to
    ''' PagoFactura.
    ''' </summary>
    Protected WithEvents CFecha As System.Web.UI.WebControls.TextBox
    Protected WithEvents CHora As System.Web.UI.WebControls.TextBox
    Protected WithEvents VFechaCaducidad As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VHoraDeEjecucion As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REHora As System.Web.UI.WebControls.RangeValidator
    ''' <summary>
    ''' Both compare validators get their ValueToCompare in DatosFactura, so their limits are only
    ''' set on requests where DatosFactura runs.
    ''' </summary>
    Protected WithEvents REFechaCaducidadMayor As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REFechaCaducidadMenor As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The identifier is refreshed on every request, postbacks included. Any failure sends
            ' the user to the error page with code 1100 before the rest of the method runs.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The stored session value and the idenvalidar2 value posted by the client are both
            ' passed in, and the result replaces the session value and is echoed into the hidden
            ' field.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        Dim SqlCmd As New System.Data.SqlClient.SqlCommand
        Dim Conn As System.Data.SqlClient.SqlConnection
        Dim strSQL As String

        Dim strCnx As String 
        strCnx = Application ("Conexion")

        ' Refilled on every request from the query string or form, so postbacks keep pointing at
        ' the same invoice.
        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Try 
            Conn = New SqlClient.SqlConnection(strCnx)
            Conn.Open 
            SqlCmd.Connection = Conn
        Catch 
            Response.Redirect (Application ("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & strSql)
        End Try

        ' The Select below handles the codes 0, -1, 1 and 2; only code 1 lets the page continue.
        Dim Permiso As New ClassSelvoto

        ' Codes 0, -1 and 2 close the connection and redirect; -1 and 2 first store three message
        ' lines in session for the selvoto page.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 87)
            Case 0
                Conn.Close
                Response.Redirect (Application ("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & strSQL)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Aplicar Pagos a Facturas"
                Session("mensaje3") = "Opcion: Aplicar Pagos"
                Conn.Close
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                ' CNumUsuario is what DatosFactura and BtnAceptar_Click send as @NumUsuario, so
                ' this assignment has to come before either runs.
                LUsuario.Text = Permiso.SobreNombre
                CNumUsuario.Text = Permiso.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Conn.Close
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' On the first request the date and time come from the last payment saved in session, so a
        ' run of payments keeps the same date; otherwise the current date and time are used.
        ' Postbacks keep what the user typed.
        If Not Page.IsPostBack Then
            If Session("FechaFacturacion") <> "" Then
                CFecha.Text = Session("FechaFacturacion")
                CHora.Text = Session("HoraFacturacion")
            Else
                CFecha.Text = FormatDateTime(Now, DateFormat.ShortDate)           
                ' The short time string is passed through Hora4 before it reaches the hour box.
                CHora.Text = Hora4(FormatDateTime(Now, DateFormat.ShortTime))
            End If			
            DatosFactura()
        End If
        Conn.Close
    End Sub

    ''' <summary>
    ''' Opens its own connection and runs two queries: the user's FechaCadMovs for the validator
    ''' limits, then the invoice row for the labels. It is called on the first load and again after
    ''' a payment, so the labels show the updated amounts.
    ''' </summary>
    Protected Sub DatosFactura()
        Dim SqlCmd As New System.Data.SqlClient.SqlCommand
        Dim Conn As System.Data.SqlClient.SqlConnection
		Dim SqlRs As System.Data.SqlClient.SqlDataReader
		Dim strSQL As String

        Dim strCnx As String
        strCnx = Application ("Conexion")
        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Try 
            Conn = New SqlClient.SqlConnection(strCnx)
            Conn.Open 
            SqlCmd.Connection = Conn
        Catch 
            Response.Redirect (Application ("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & strSql)
        End Try

        Try
            strSQL = "Select FechaCadMovs From TUsuarios Where NumUsuario = @NumUsuario"
            SqlCmd.CommandText = strSQL
            SqlCmd.Parameters.Clear()
            SqlCmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            SqlRs = SqlCmd.ExecuteReader
            SqlRs.read
            Dim Fecha As Date = SqlRs("FechaCadMovs")
            ' FechaCadMovs is turned into a count of minutes since a fixed base date. Subtracting
            ' that count from Now gives the lower limit. Example: a FechaCadMovs 2 days after the
            ' base gives 2880 minutes, so the limit is two days before now.
            Dim Minutos As Long = DateDiff(DateInterval.Minute, CDate("28-01-1979"), Fecha)
            REFechaCaducidadMenor.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -Minutos, Now))
            ' The other validator compares against today's short date.
            REFechaCaducidadMayor.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
        Catch ex As Exception
        Finally
            ' Errors in this block are caught without a redirect, so the invoice query below still
            ' runs; the reader is closed here so the command can run again.
            If SqlRs IsNot Nothing Then SqlRs.Close
		End Try


		Try
			' Descriptions, the customer data and the pending balance (Adeudo = Monto -
			' MontoPagado) all come from subqueries in one row. Factura joins the series
			' description with STR(NumFactura), which right-justifies the number to ten
			' characters, so invoice 15 appears after eight spaces.
			strSQL = "Select " & vbTab & "Monto, " & _
                    "MontoPagado, " & _
					"Fecha_Emision, " & _
					"Fecha_Real, " & _
                    "Fecha_Pago, " & _
					"Concepto, " & _
					"InfoAdicional, " & _
					"Cancelada, " & _
					"NumFacturaSustituta, " & _
                    "TipoPago=(Select Descripcion From TTPago Where TipoPago = TFacturas.TipoPago), " & _
                    "Adeudo=Monto-MontoPagado, " & _
                    "UsuarioF=(Select SobreNombre From TUsuarios Where NumUsuario = TFacturas.NumUsuario), " & _
                    "TipoFactura=(Select Descripcion From TTFactura Where TipoFactura = TFacturas.TipoFactura), " & _
				    "Factura=(Select Descripcion From TSeriesFact Where NumSerie = TFacturas.NumSerie)+Str(NumFactura), " & _ 
                    "RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
					"Direccion=(Select Direccion+Colonia From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
					"Ciudad=(Select RTrim(Ciudad)+', '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) " & _
					"From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
					"RFC=(Select RFC From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _ 
					"From TFacturas " & _ 
					"Where NumFactura = @NumFactura and NumSerie = @NumSerie"
			SqlCmd.CommandText = strSQL
			SqlCmd.Parameters.Clear()
			SqlCmd.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
			SqlCmd.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
			SqlRs = SqlCmd.ExecuteReader
			' Read is not checked; if no row matches, the first field access fails and the Catch
			' below redirects with code 161.
			SqlRs.read
            LFactura.Text = SqlRs("Factura") 
			LRazonSocial.Text = SqlRs("RazonSocial")
			LDireccion.Text = SqlRs("Direccion")
			LCiudad.Text = SqlRs("Ciudad")
			LRFC.Text = SqlRs("RFC")
			' The -1 asks for the regional default number of decimals.
			LMonto.Text = FormatCurrency(SqlRs("Monto"),-1,,,)
            LMontoPagado.Text = FormatCurrency(SqlRs("MontoPagado") ,-1,,,)
            LFecha_Emision.Text = FormatDateTime(SqlRs("Fecha_Emision"),DateFormat.ShortDate) & " " & FormatDateTime(SqlRs("Fecha_Emision"),DateFormat.ShortTime)
            LFecha_Real.Text = FormatDateTime(SqlRs("Fecha_Real"),DateFormat.ShortDate) & " " & FormatDateTime(SqlRs("Fecha_Real"),DateFormat.ShortTime)
            ' A null Fecha_Pago fails IsDate, and the invoice is then shown as unpaid in red.
            If IsDate(SqlRs("Fecha_Pago")) Then
                LFecha_Pago.Text = FormatDateTime(SqlRs("Fecha_Pago"),DateFormat.ShortDate) & " " & FormatDateTime(SqlRs("Fecha_Pago"),DateFormat.ShortTime)
            Else
                LFecha_Pago.Text = "Factura no Pagada"
                LFecha_Pago.ForeColor = Drawing.Color.Red
            End If
			LConcepto.Text = SqlRs("Concepto")
			LInfoAdicional.Text = SqlRs("InfoAdicional")
			' Any Cancelada value other than "0" reveals the CANCELADA label; otherwise it keeps
			' its design-time visibility.
			If SqlRs("Cancelada") <> "0" Then
				LCancelada.Visible = True
				LCancelada.Text = "CANCELADA"
			End If
            LTipoPago.Text = SqlRs("TipoPago") 
            LAdeudo.Text = FormatCurrency(SqlRs("Adeudo") ,-1,,,)
            LTipoFactura.Text = SqlRs("TipoFactura")
            LUsuarioF.text = SqlRs("UsuarioF")	
			SqlRs.Close
		Catch
			Response.Redirect (Application ("PaginaError") & "?back=-1&err=161&error=" & Err.Description & "&sql=" & strSql)
		Finally
			' Runs after both the success path and the Catch path, so this method's connection is
			' always closed.
			Conn.Close
		End Try

	End Sub 

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim tipo As String = Request("tipobusqueda")
		If tipo = "1" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
		ElseIf tipo = "2" Then
		End If
	End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' Stops when any validator on the form fails: the required date and hour, the hour range,
        ' or the two date comparisons.
        If Not Page.IsValid Then Exit Sub
        Dim SqlCmd As New System.Data.SqlClient.SqlCommand
        Dim Conn As System.Data.SqlClient.SqlConnection
        Dim strSQL, Fecha As String

        Dim strCnx As String
        strCnx = Application ("Conexion")

        ' Matches only when the balance label was formatted as exactly "$0.00", which depends on
        ' the current currency format.
        If LAdeudo.Text = "$0.00" Then
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=La Factura ya Esta Pagada&error=" & Err.Description & "&sql=" & strSql)
        End If

        Try
            Conn = New SqlClient.SqlConnection(strCnx)
            Conn.Open()
            SqlCmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & strSql)
        End Try

        ' Uses the first two and last two characters of the hour box, so "1430" and "14:30" both
        ' give "14:30". Example: "05/03/2024" with "1430" becomes "05/03/2024 14:30".
        Fecha = CFecha.Text & " " & Left(CHora.Text, 2) & ":" & Right(CHora.Text, 2)

        Try
            ' SET DATEFORMAT dmy in the same batch makes SQL Server read @Fecha as day-month-year,
            ' matching the string built above.
            strSQL = "Set Dateformat dmy Exec PagoFactura " & _
                        "@NumUsuario, " & _
                        "@NumSerie, " & _
                        "@NumFactura, " & _
                        "@Monto, " & _
                        "@Descripcion, " & _
                        "@Fecha"
            SqlCmd.CommandText = strSQL
            SqlCmd.Parameters.Clear()
            SqlCmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            SqlCmd.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            SqlCmd.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            SqlCmd.Parameters.AddWithValue("@Monto", CMonto.Text)
            ' Only the first 30 characters of the description are sent.
            SqlCmd.Parameters.AddWithValue("@Descripcion", Left(CDescripcion.Text, 30))
            SqlCmd.Parameters.AddWithValue("@Fecha", Fecha)
            SqlCmd.ExecuteNonQuery()
        Catch
            Conn.Close
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & strSql)
        End Try

        Try
            ' Reached only when PagoFactura succeeded, because that Catch redirects. The log entry
            ' reuses the same command and connection with a fresh parameter set.
            strSQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumFactura, Descripcion) Values (" & _
                        "@NumUsuario," & _
                        "@NumEmpresa," & _
                        "@NumFactura," & _
                        "@Descripcion)"
            SqlCmd.CommandText = strSQL
            SqlCmd.Parameters.Clear()
            SqlCmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            SqlCmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            SqlCmd.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            ' LFactura still holds the text loaded before the payment, which is the invoice label
            ' built by DatosFactura.
            SqlCmd.Parameters.AddWithValue("@Descripcion", "Pago Factura: " & LFactura.Text)
            SqlCmd.ExecuteNonQuery()
        Catch
            Conn.Close
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Pago a Factura: " & LFactura.Text & "&error=" & Err.Description & "&sql=" & strSql)
        End Try

        ' These session values become the defaults in Page_Load for the next invoice opened
        ' without a postback.
        Session("FechaFacturacion") = CFecha.Text
        Session("HoraFacturacion") = CHora.Text
        Conn.Close
        ' The connection is closed first because DatosFactura opens its own. Reloading matters
        ' when tipobusqueda is not 1, 2 or 3, since the page then stays open showing the new
        ' amounts.
        DatosFactura()

        Dim tipo As String = Request("tipobusqueda")
        If tipo = "1" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
        ElseIf tipo = "2" Then
            ' Each listing gets back the filter values it passed in, so the user returns to the
            ' same result set.
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
        ElseIf tipo = "3" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?Adeudo=" & Request("Adeudo"))
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the listing without saving anything. If tipobusqueda is missing or not 1 to 3,
    ''' no redirect happens and the page simply posts back.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Dim tipo As String = Request("tipobusqueda")
        If tipo = "1" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
        ElseIf tipo = "2" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
        ElseIf tipo = "3" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?Adeudo=" & Request("Adeudo"))
        End If
    End Sub

End Class
