' Lists companies that have at least one conductor or vehicle whose Identificador equals a fixed
' literal, and sends the user on to the vehicle or conductor pages under asignar_id_cond_vehi for
' the chosen company. Page_Load checks the session token and the user's permission on every
' request; on first load it builds the query and passes it to DoDataBind, which fills and colours
' the grid. The query text is kept in Session("Sql") and the search text in Session("CBusqueda"),
' so paging rebinds with the same query and parameter. BuscarEmpresas rebuilds the query from the
' search box and the type options and stores it the same way.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web

Partial Class listar_empresas_asignar_id_cond_vehi
	Inherits System.Web.UI.Page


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
        Try
            ' These session values are refreshed on postbacks too; any exception here sends the
            ' user to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Server.UrlEncode(Err.Description))
        End Try

        'Declaración de la Clase Permiso
		Dim oPermisos As ClassSelvoto = New ClassSelvoto()

		' Permiso runs on every request with option 32, and only a result of 1 lets the page
		' render, filling the user name and number labels.
		Select Case oPermisos.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
			Case 0 ' Error de Conexión 
				Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Server.UrlEncode(Err.Description))
			' The denied and suspended cases both leave three session messages for selvoto.asp to
			' display before redirecting there.
			Case -1		'Acceso Denegado.
				Session("mensaje1") = "Usuario no tiene Privilegios"
				Session("mensaje2") = "Privilegio Denegado: Asignar ID a Conductores y Vehiculos"
				Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
				Response.Redirect("/centro/selvoto.asp?mensaje=1")
			Case 1		'Accedo a la Opcion.
				LUsuario.Text = oPermisos.SobreNombre
				CNumUsuario.Text = oPermisos.NumUsuario
			Case 2		'Usuario Suspendido.
				Session("mensaje1") = "Usuario Suspendido"
				Session("mensaje2") = "Pongase en Contacto con"
				Session("mensaje3") = "el Administrador del Sistema"
				Response.Redirect("/centro/selvoto.asp?mensaje=1")
		End Select

		If Not Me.Page.IsPostBack Then
 			Dim Sql As String
    		' Keeps types 0 to 2, skips NumEmpresa 0 and rows named 'BORRADO.', matches @Busqueda
    		' as a substring of name, Siglas or RFC, and requires a conductor or vehicle with the
    		' fixed Identificador; here Vehiculos and Conductores count only rows with EstadoOper
    		' = 1, while BuscarEmpresas counts all rows.
    		Sql = "Set DateFormat dmy " & _
				  "Select " & vbTab & "NumEmpresa, " & _
				  			"Siglas, " & _
				  			"RazonSocial, " & _
				  			"RFC, " & _
				  			"Round(Saldo,2) as Saldo, " & _
				  			"EstadoOper, " & _
							"TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " & _
							"Vehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa and EstadoOper = 1), " & _
							"Conductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa and EstadoOper = 1) " & _
				  "From TEmpresas " & _
				  "Where " & vbTab & "TipoEmpresa in (0, 1, 2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
					  		"(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') and " & _
				  			"((Select Count(*) From TConductores Where Identificador = '0000000000000000' and NumEmpresa = TEmpresas.NumEmpresa) > 0 or (Select Count(*) From TVehiculos Where Identificador = '0000000000000000' and NumEmpresa = TEmpresas.NumEmpresa) > 0) " & _
					"Order By RazonSocial"

			' Stored so DatosEmpresa_PageIndexChanged can rebind the same query without rebuilding
			' it.
			Session("Sql") = Sql
			DoDataBind(Sql)

			' Restores the last search text, which is also what DoDataBind binds to @Busqueda, so
			' the box and the listed rows match.
			If Session("CBusqueda") <> "" Then
    			CBusqueda.Text = Session("CBusqueda")
			End If
  			CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
		End If

		If Avance.Value = "1" Then
			Javascript.SetFocusControl("CBusqueda", Me.Page)
		End If
    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)
        Dim Conexion As SqlConnection
		Dim strConexion As String
        strConexion = Application("Conexion")

        'Conexión a la DB
        Try
            Conexion = New SqlConnection(strConexion)
            Conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Server.UrlEncode(Err.Description))
        End Try

        'Generación y Ejecución de la Instrucción SQL
        Try
            Dim Comando As SqlDataAdapter = New SqlDataAdapter(Sql, Conexion)
            ' An unset session value becomes an empty string, so each Like becomes '%%' and
            ' matches every non-null value; "trans" becomes '%trans%'.
            Comando.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            Dim DS As DataSet = New DataSet()

            'Llenado del DataSet y DataBing del Grid
            Comando.Fill(DS, "TEmpresas")

  	        DatosEmpresa.DataSource = DS.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            Dim i As Integer
            ' Cell indexes 1, 8, 9, 10 and 11 depend on the grid's column order, so reordering
            ' columns requires updating them here.
            For i = 0 To DatosEmpresa.Items.Count - 1 Step 1
	            ' A status cell of "0" gives a red row with white text and "2" gives a white row
	            ' with red text; other values keep the default style.
	            If DatosEmpresa.Items(i).Cells(1).Text = "0" Then
                    'Cliente Borrado en Rojo
					DatosEmpresa.Items(i).BackColor = System.Drawing.Color.Red
					DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.White
	            ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then
                    'Cliente Dado de Baja.
					DatosEmpresa.Items(i).BackColor = System.Drawing.Color.White
					DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.Red
				End If
	            ' When the count in cell 10 is "0", cell 8 is blanked; cell 11 and cell 9 follow
	            ' the same rule below.
	            If DatosEmpresa.Items(i).Cells(10).Text = "0" Then
		            'No tiene Vehiculos Asignados.
    	            DatosEmpresa.Items(i).Cells(8).Text = ""
                End If
                If DatosEmpresa.Items(i).Cells(11).Text = "0" Then
		            'No tiene Conductores Asignados.
    	            DatosEmpresa.Items(i).Cells(9).Text = ""
                End If
            Next

        Catch
            ' Any fill or bind failure redirects with back=-2 and appends the query text to the
            ' error URL.
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Server.UrlEncode(Err.Description) + "&sql=" + Sql)
        Finally
            'Cerrar la conexión
            Conexion.Close()
        End Try
    End Sub

	Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        ' The new page index must be set before rebinding, or the grid would show the old page
        ' again.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

	Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
  		Call BuscarEmpresas()
	End Sub

	Protected Sub BuscarEmpresas()
		' Starts from types 0, 1, 2; opcion=13 in the request narrows this to 1 and 2 whatever the
		' checkbox says, and otherwise a checked Esporadicos adds type 3.
		Dim TiposEmpresas As String = "0, 1, 2"

		Session("CBusqueda") = CBusqueda.Text

		If Request("opcion") = "13" Then
			TiposEmpresas = "1,2"
		Else
			If Esporadicos.Checked = True Then
				TiposEmpresas = "0, 1, 2, 3"
			End If
		End If

		Dim Sql As String
   		' The type list is concatenated into the SQL text, while the search text stays the
   		' @Busqueda parameter.
   		Sql = "Set DateFormat dmy " & _
			  "Select " & vbTab & "NumEmpresa, " & _
			  			"Siglas, " & _
			  			"RazonSocial, " & _
			  			"RFC, " & _
			  			"Round(Saldo,2) as Saldo, " & _
			  			"EstadoOper, " & _
			  			"TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " & _
			  			"Vehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa), " & _
			  			"Conductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa) " & _
			  "From TEmpresas " & _
			  	  	"Where TipoEmpresa in (" & TiposEmpresas & ") and " & _
			  		"NumEmpresa > 0 and " & _
			  		"RazonSocial <> 'BORRADO.' and " & _
			  		"(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') and " & _
			  		"((Select Count(*) From TConductores Where Identificador = '0000000000000000' and NumEmpresa = TEmpresas.NumEmpresa) > 0 or (Select Count(*) From TVehiculos Where Identificador = '0000000000000000' and NumEmpresa = TEmpresas.NumEmpresa) > 0) " & _
			  "Order By RazonSocial"

		Session("Sql") = Sql
		' Reset to the first page because the new result may have fewer pages than the current
		' index.
		DatosEmpresa.CurrentPageIndex = 0
		DoDataBind(Sql)
	End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect("/centro/empresas/alta_empresa.aspx?idenvalidar=" & idenvalidar.Value)
    End Sub

	Private Sub DatosEmpresa_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.DeleteCommand
		' The comparison is between strings, so "15" passes, while "0" or an empty cell does not;
		' the delete command leads to the vehicle page.
		If e.Item.Cells(0).Text > "0" Then
	        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_vehi.aspx?NumEmpresa=" & e.Item.Cells(0).Text)
	    End If
	End Sub

	''' <summary>
	''' Same check as the delete command, but the update command leads to the conductor page.
	''' </summary>
	Private Sub DatosEmpresa_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.UpdateCommand
		If e.Item.Cells(0).Text > "0" Then
	        Response.Redirect("/centro/jalvero/administracion/asignar_id_cond_vehi/asignar_id_cond.aspx?NumEmpresa=" & e.Item.Cells(0).Text)
	    End If
	End Sub
End Class
