Imports System.Data        'libreria basica de datos
Imports System.Data.Odbc
Partial Class presupuesto_vehiculo_remoto
    Inherits System.Web.UI.Page
	''' <summary>
	''' Handles the remote vehicle budget form on each load of the page. The first request runs one
	''' parameterised ODBC query keyed by access code, company, identifier and department, then
	''' copies the first row into the labels and hidden fields. On postback it picks the budget
	''' amount and redirects to the transaction page with it and the stored fields in the query
	''' string. The connection, command and reader are public fields used only inside Page_Load.
	''' </summary>
	Public Cn1 As New Odbc.OdbcConnection(System.Web.HttpContext.Current.Application ("ConexionAsp"))
	Public Uti As New Utilerias.funciones()
	Public rs,rs2 As Odbc.OdbcDataReader
	Public Cms As Odbc.OdbcCommand
    Public Login As New System.Text.StringBuilder()
	Public sMensajes () As String
	Public vCampos () As String

	Sub Page_Load(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles MyBase.Load
		If Not IsPostBack = True Then
			LUsuario.Text = Session ("Nombre") & " Depto. " & Server.HtmlEncode(Request.Form ("CDepto"))
			LIdentificador.Text = Server.HtmlEncode(Request.Form ("CClave"))
            LDescripcion.Text = Uti.CargaDescripcion(Application("ConexionAsp"), Response, "CodVehiculos", "Clave", "Nombre", Request.Form("CClave"))

            Login.Length = 0
            Login.Append("SELECT CodVehiculos.Depto,CodVehiculos.Placas,GrupoVehiculos.Nombre as Grupo,RemSesiones.TipoSaldo AS Tipo,Vehiculos.NumVehiculo, ")
            Login.Append("PresupuestoVehiculos.CreditoMax,PresupuestoVehiculos.UnidadDeSaldo FROM CodVehiculos,Vehiculos, ")
            Login.Append("PresupuestoVehiculos, RemSesiones, GrupoVehiculos ")
            Login.Append("WHERE (RemSesiones.CodigoAcceso = ?) AND ")
            Login.Append("(RemSesiones.Empresa = ?) AND (RemSesiones.Identificador = ?) AND ")
            Login.Append("(CodVehiculos.Depto = ?) AND (Vehiculos.Empresa = ?) AND ")
            Login.Append("Vehiculos.Empresa = PresupuestoVehiculos.Empresa AND Vehiculos.DigVerificador = PresupuestoVehiculos.DigVerificador AND ")
            Login.Append("CodVehiculos.Empresa = Vehiculos.Empresa AND CodVehiculos.Clave = PresupuestoVehiculos.Clave AND ")
            Login.Append("Vehiculos.NumVehiculo = CodVehiculos.NumVehiculo AND Vehiculos.TipoSaldo = 1 AND GrupoVehiculos.Clave= PresupuestoVehiculos.Clave AND GrupoVehiculos.Depto = CodVehiculos.Depto AND GrupoVehiculos.Empresa= Vehiculos.Empresa ")
            Cms = New Odbc.OdbcCommand(Login.ToString(), Cn1)
            ' ODBC binds "?" markers by position, not by name, so these five calls must match the
            ' order of the markers in the SQL. Appending "" turns a missing form value into an
            ' empty string.
            Cms.Parameters.AddWithValue("CodigoAcceso", Request.Form("CCodAccesoRem") & "")
            Cms.Parameters.AddWithValue("Empresa", Session("Empresa_Remoto"))
            Cms.Parameters.AddWithValue("Identificador", Request.Form("CClave") & "")
            Cms.Parameters.AddWithValue("Depto", Request.Form("CDepto") & "")
            ' Empresa_Remoto is bound a second time because the query filters both
            ' RemSesiones.Empresa and Vehiculos.Empresa on it.
            Cms.Parameters.AddWithValue("EmpresaVehiculo", Session("Empresa_Remoto"))
            Cn1.Open()
			Try
			Rs = Cms.ExecuteReader()

			If Rs.Read Then
                ' Tipo values 1, 2 and 3 each get a display text. Any other value leaves
                ' LTipoSaldo empty.
                Select Case Rs("Tipo")
                    Case 1 : LTipoSaldo.Text = "Fijo"
                    Case 2 : LTipoSaldo.Text = "ACCESS ACCION"
                    Case 3 : LTipoSaldo.Text = "ACCESS CREDITO"
                End Select

                LPlacas.Text = Rs("Placas")
				LDepto.Text = Rs("Grupo")
				' The three -2 arguments use the regional defaults for leading digit, parentheses
				' and grouping. For example, 1500 shows as "1,500.00" where the comma is the group
				' separator.
				LCreditoMax.Text = FormatNumber (Rs("CreditoMax"), 2, -2, -2, -2)
				LUnidadDeSaldo.Text = Rs("UnidadDeSaldo")
				CNumVehiculo.Text = Rs("NumVehiculo")
                CCodAccesoRem.Text = Request.Form("CCodAccesoRem")
                CTipoSaldo.Text = Rs ("Tipo")
            End If
			Finally
			' The Finally block runs even if ExecuteReader throws. In that case Rs was never
			' assigned, hence the check before closing it; the connection is always closed.
			If Rs IsNot Nothing Then Rs.Close ()
			Cn1.Close ()
			End Try

		else
            Dim PresupuestoDis As Double

            ' AndAlso skips CDbl when the text is not numeric. For example, with a maximum of
            ' 1,500.00, typing 800 keeps 800, while typing 2000 or "abc" falls back to 1500.
            If IsNumeric(CPresupuestoManual.Text) AndAlso CDbl(CPresupuestoManual.Text) <= CDbl(LCreditoMax.text) Then
                PresupuestoDis = CPresupuestoManual.Text
            Else
                PresupuestoDis = LCreditoMax.Text
            End If

            Response.Redirect("/centro/remoto/exec_transexec.aspx?CNumEmpresa=" & Session("Empresa_Remoto") & "&CNumVehiculo=" & CNumVehiculo.Text & "&PresMaximo=" & PresupuestoDis & "&TSaldo=" & CTipoSaldo.Text & "&CRFC=" & Request.Form("CRFC") & "&CCodAcceso=" & Request.Form("CCodAccesoRem") & "&CBandera=" & Request.Form("ChkImprimir") & "&CNumDepto=" & Request.Form("CDepto") & "&Folder=remoto")

		end if
	End Sub

End Class
