Imports System.Data.SqlClient
''' <summary>
''' Shows a driver's budget from TConductores to a remote user and lets them change it. Page_Load
''' may first store the company and department numbers in session, based on the Bandera request
''' value, and fills the page only when both are numeric. On the first render it binds the unit
''' dropdown and loads the driver's details. BtnAceptar_Click then runs a single transaction: it
''' updates the budget, re-reads the new credit, writes a TBitacora entry and reads that entry's
''' identity as a folio, then commits and redirects. The handlers share the session values
''' Empresa_Remoto, Depto_Remoto and ImprimirComprobante, and values from the first render are read
''' back from controls such as CNumEmpresa, CTipoSaldo and LCreditoMax.
''' </summary>
Public Class presupuesto_conductor_remoto
	Inherits System.Web.UI.Page
	Implements System.Web.SessionState.IRequiresSessionState


#Region " Código generado por el Diseñador de Web Forms "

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
		Dim DAConductor As SqlConnection
		Dim DRConductor As SqlDataReader
        Dim SQL As String

        Session("Action") = "/centro/remoto/conductoresremoto/presupuesto_conductor_remoto.aspx?algo=0"
        Dim Objeto As New Remoto
        ' With Bandera 1, the company is checked through the Remoto object, and its NumEmpresa and
        ' RazonSocial are kept in session so that later requests without Bandera reuse them.
        If Request("Bandera") = "1" Then
            Objeto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = Objeto.NumEmpresa
            Session("RazonSocial") = Objeto.RazonSocial
        End If
        ' With Bandera 2, whatever ValidarDepto returns becomes the session department, and the
        ' numeric test below decides whether it is usable.
        If Request("Bandera") = "2" Then
            Session("Depto_Remoto") = Objeto.ValidarDepto(Application("Conexion"), Request("CDepto"), Request("CCodAccesoRemDepto"))
        End If
        ' The Then branch is empty on purpose: if either session number is missing or not numeric,
        ' nothing below runs and the page renders with empty controls.
        If Not IsNumeric(Session("Depto_Remoto")) Or Not IsNumeric(Session("Empresa_Remoto")) Then
        Else
            CNumEmpresa.Text = Session("Empresa_Remoto")
            CNumDepto.Text = Session("Depto_Remoto")
            ' The driver number is taken from the request on every load, postbacks included, so
            ' BtnAceptar_Click updates the driver named in the current URL.
            CNumConductor.Text = Request("NumConductor")

            ' The database is read only on the first render; on a postback the controls keep what
            ' was rendered then, including the old credit text later written to the log.
            If Not Page.IsPostBack Then
                Dim Coneccion As String
                Dim Comm As New SqlCommand
                Coneccion = Application("Conexion")
                Try
                    DAConductor = New SqlConnection(Coneccion)
                    DAConductor.Open()
                    Comm.Connection = DAConductor
                Catch
                    ' SQL has not been assigned yet at this point, so the sql part of the error
                    ' address is empty.
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & SQL)
                End Try


                ' llenando el Dropdownlist de UnidadDeSaldo
                Try
                    SQL = "Select * From TTUnidadDeSaldo"
                    Comm.CommandText = SQL
                    ' The reader is bound directly to the dropdown, and the Finally closes it so
                    ' the same connection can open the next reader.
                    DRConductor = Comm.ExecuteReader
                    CUnidadDeSaldo.DataSource = DRConductor
                    CUnidadDeSaldo.DataTextField = "Descripcion"
                    CUnidadDeSaldo.DataValueField = "UnidadDeSaldo"
                    CUnidadDeSaldo.DataBind()
                Catch
                    DAConductor.Close()
                    Response.Redirect(Application("PaginaError") & "?back=-2&err=26&error=" & Err.Description & "&sql=" & SQL)
                Finally
                    If Not DRConductor Is Nothing Then DRConductor.Close()
                End Try

                'Llenando los datos del Control
                Try
                    ' Correlated subqueries turn each code column into its description; the
                    ' D-prefixed aliases hold descriptions, while UnidadDeSaldo and TipoSaldo stay
                    ' as raw codes for the dropdown and the type test.
                    SQL = "Select	Identificador, Nombre, SobreNombre, CreditoMax, CargaMaxPeriodo, PresupuestoManual, UnidadDeSaldo, TipoSaldo, " & _
                    "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper = TConductores.EstadoOper)," & _
                    "Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.Numdepto)," & _
                    "DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo), " & _
                    "DTipoPeriodo=(Select Descripcion From TTipoPeriodo Where TipoPeriodo = TConductores.TipoPeriodo), " & _
                    "DTipoSaldo=(Select Descripcion From TTipoSaldo Where TipoSaldo = TConductores.TipoSaldo) " & _
                    "From TConductores Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
                    Comm.CommandText = SQL
                    Comm.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
                    Comm.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                    DRConductor = Comm.ExecuteReader
                    ' The result of Read is not checked; when no driver matches the number and
                    ' company, the first Item access throws and the Catch redirects with err=161.
                    DRConductor.Read()

                    LIdentificador.Text = DRConductor.Item("Identificador")
                    LNombre.Text = DRConductor.Item("Nombre")
                    LSobreNombre.Text = DRConductor.Item("SobreNombre")
                    ' The credit is shown to two decimals followed by the unit name, for example
                    ' 1234.567 and Litros give "1234.57 Litros".
                    LCreditoMax.Text = Math.Round(DRConductor.Item("CreditoMax"), 2).ToString & " " & DRConductor.Item("DUnidadDeSaldo")

                    LPresupuesto.Text = DRConductor.Item("DTipoPeriodo") & " " & DRConductor.Item("CargaMaxPeriodo").ToString() & " " & DRConductor.Item("DUnidadDeSaldo")
                    LEstadoOper.Text = DRConductor.Item("EstadoOper")
                    LDepto.Text = DRConductor.Item("Depto")
                    ' The dropdown is set to the item whose value equals the driver's stored unit
                    ' code.
                    CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(DRConductor.Item("UnidadDeSaldo")))
                    LUnidadDeSaldo.Text = DRConductor.Item("DUnidadDeSaldo")
                    LTipoSaldo.Text = DRConductor.Item("DTipoSaldo")
                    CTipoSaldo.Text = DRConductor.Item("TipoSaldo")


                    'La variable re-escribirá los Labels de Disponible, y dependiendo del 
                    'Tipo de Saldo, ocultará el control incorrecto.
                    If CTipoSaldo.Text = "3" Then
                        ' Type 3 means the editable amount is CreditoMax itself and the unit can
                        ' be changed; any other type edits only PresupuestoManual and hides the
                        ' unit dropdown.
                        LDisponible1.Text = "Presupuesto Disponible"
                        LDisponible2.Text = "Presupuesto Disponible"
                        LUnidadDeSaldo.Visible = False
                        ' Math.Round without digits gives a whole number, so a CreditoMax of 250.6
                        ' shows as 251 in the edit box.
                        CPresupuestoManual.Text = Math.Round(DRConductor.Item("CreditoMax"))
                        NoAplica.Visible = True

                    Else
                        LDisponible1.Text = "Presupuesto Extra"
                        LDisponible2.Text = "Presupuesto Extra"
                        CUnidadDeSaldo.Visible = False
                        CPresupuestoManual.Text = Math.Round(DRConductor.Item("PresupuestoManual"))
                    End If
                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=161&ref=" & CNumConductor.Text & "&error=" & Err.Description & "&sql=" & SQL)
                Finally
                    DRConductor.Close()
                    DAConductor.Close()
                End Try

                'Tratar de Habilitar la opcion de si dese imprimir facturas
                If Session("ImprimirComprobante") = "0" Then
                    ChkImprimir.Checked = False
                End If
            End If
        End If
	End Sub

	''' <summary>
	''' Cancel discards the edit and returns to the driver list, positioned on this driver at page
	''' 1.
	''' </summary>
	Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=93&NumConductor=" & CNumConductor.Text & "&Pagina=1")
	End Sub

	''' <summary>
	''' Saves the new budget and logs the change in one transaction, and each failed step rolls it
	''' back before redirecting to the error page.
	''' </summary>
	Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim DAConductor As SqlConnection
        Dim Transaccion As SqlTransaction
        Dim ConductorString As String
        Dim ConductorFolio As Integer
        Dim DRConductor As SqlDataReader
        Dim SQL As String
        Dim Conexion As String

        Dim Comm As New SqlCommand

        If Not Page.IsValid Then Exit Sub
        ' The same session test as Page_Load stops saving when the company or department is not
        ' established.
        If Not IsNumeric(Session("Depto_Remoto")) Or Not IsNumeric(Session("Empresa_Remoto")) Then Exit Sub
        Conexion = Application("Conexion")
        ' Remembers the print choice so that the next first render unchecks the box when it was
        ' left unchecked.
        If ChkImprimir.Checked Then
            Session("ImprimirComprobante") = "1"
        Else
            Session("ImprimirComprobante") = "0"
        End If
        Try
            DAConductor = New SqlConnection(Conexion)
            DAConductor.Open()
            ' Every later command runs on Comm, which is bound to this transaction, so the update,
            ' the log insert and the identity read commit or roll back together.
            Transaccion = DAConductor.BeginTransaction()
            Comm.Connection = DAConductor
            Comm.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & SQL)
        End Try

        '//Actualizando el Crédito del Usuario(Presupuesto) ******************	
        If CTipoSaldo.Text = "3" Then
            ' For type 3 the new amount replaces the credit outright and the chosen unit is saved
            ' with it.
            SQL = "Update TConductores set CreditoMax = @Presupuesto, UnidadDeSaldo = @UnidadDeSaldo Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            Comm.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value)
        Else
            ' Otherwise the old extra budget is swapped for the new one, for example CreditoMax
            ' 1000, PresupuestoManual 200 and a new value of 300 give CreditoMax 1100 and
            ' PresupuestoManual 300.
            SQL = "Update TConductores set CreditoMax = CreditoMax + @Presupuesto - PresupuestoManual , PresupuestoManual = @Presupuesto Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
        End If
        ' These parameters stay on Comm and are reused by the reselect and the log insert that
        ' follow.
        Comm.Parameters.AddWithValue("@Presupuesto", CPresupuestoManual.Text)
        Comm.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        Comm.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)

        Try
            Comm.CommandText = SQL
            Comm.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            DAConductor.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=241&ref=" & CNumConductor.Text & "&error=" & Err.Description & "&sql=" & SQL)
		End Try

		Try
            ' Reading inside the same transaction returns the credit just updated but not yet
            ' committed.
            SQL = "Select	CreditoMax, DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo) From TConductores Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
			Comm.CommandText = SQL
			DRConductor = Comm.ExecuteReader

			DRConductor.Read()
            ConductorString = Math.Round(DRConductor.Item("CreditoMax"), 2).ToString & " " & DRConductor.Item("DUnidadDeSaldo")
		Catch
			Transaccion.Rollback()
			DAConductor.Close()
			Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, SQL))
		Finally
			If Not DRConductor Is Nothing Then DRConductor.Close()
        End Try

        Try
            SQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) Values (-1,@NumEmpresa,@NumConductor,@Descripcion)"
            ' The log text is the driver's nickname, then "Presupuesto", the old credit text from
            ' the first render, an arrow, and the new credit with its unit.
            Comm.Parameters.AddWithValue("@Descripcion", Trim(LSobreNombre.Text) & " Presupuesto " & LCreditoMax.Text & " --> " & ConductorString)
            Comm.CommandText = SQL
            Comm.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            DAConductor.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Actualizacion Presupuesto Disponible Conductor: " & LNombre.Text & "&error=" & Err.Description.ToString & "&sql=" & SQL)
        End Try

        Try
            ' @@IDENTITY gives the last identity created on this connection, here the TBitacora
            ' row just inserted, and it becomes the receipt folio.
            Comm.CommandText = "Select @@IDENTITY as ident"
            DRConductor = Comm.ExecuteReader()

            DRConductor.Read()
            ConductorFolio = DRConductor.Item("ident")
        Catch
            Transaccion.Rollback()
            DAConductor.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, SQL))
        Finally
            DRConductor.Close()
        End Try
        Try
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=146&error=" & Err.Description & "&sql=" & SQL)
        Finally
            DAConductor.Close()
        End Try

        ' When printing is chosen, the list address is stored in session for the receipt page and
        ' the receipt opens with the folio and NumUsuario -1, the same user number written to the
        ' log.
        If ChkImprimir.Checked Then
            Session("URL") = "/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=93&NumConductor=" & CNumConductor.Text & "&Pagina=1"
            Response.Redirect("/centro/comunes/comprobante_presupuesto.aspx?Folio=" & ConductorFolio.ToString & "&NumUsuario=-1")
        Else
            Response.Redirect("/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=93&NumConductor=" & CNumConductor.Text & "&Pagina=1")
        End If
    End Sub
End Class
