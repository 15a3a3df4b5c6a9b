Imports System.Web.UI
Imports System.Web.UI.WebControls



Partial Class reportes_facturas
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del marcador de posición.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        ' No la modifique con el editor de código.
        '
        InitializeComponent()
    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ------------------------------------------------------------------------------------------------------
        ' Valida el Acceso al Sitio (Numero de Vistas)
        ' ------------------------------------------------------------------------------------------------------
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        ' ------------------------------------------------------------------------------------------------------
        ' Recupera Identificador
        ' ------------------------------------------------------------------------------------------------------
        Try
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        ' ------------------------------------------------------------------------------------------------------
        ' Apertura de Archivos y Recupera Session IdeNombreTransaccion para Verificar Privilegios
        ' ------------------------------------------------------------------------------------------------------
        Dim Comando As New System.Data.SqlClient.SqlCommand
        Dim Conexion As System.Data.SqlClient.SqlConnection
        Dim Rec As System.Data.SqlClient.SqlDataReader
        Dim Ssql As String

        Dim Cadena As String = Application("Conexion")

        ' Apertura de BD
        Try
            Conexion = New System.Data.SqlClient.SqlConnection(Cadena)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try


        Dim Rad As ClassSelvoto = New ClassSelvoto
        Select Case Rad.Permiso(Application("Conexion"), Session("idenvalidar"), 73)			' Reporte de Facturas
        Case 0
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        Case -1
            Select Case Rad.Permiso(Application("Conexion"), Session("idenvalidar"), 75)		' Contado
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Select Case Rad.Permiso(Application("Conexion"), Session("idenvalidar"), 77)	' Credito
                Case 0
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                Case -1
                    Select Case Rad.Permiso(Application("Conexion"), Session("idenvalidar"), 79)	' Detalle de Factura
                    Case 0
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case -1
                        Session("mensaje1") = "Usuario no tiene Privilegios"
                        Session("mensaje2") = "Privilegio Denegado: Reportes Facturas"
                        Session("mensaje3") = "Opcion: Facturacion Contado"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 1
                        LUsuario.Text = Rad.SobreNombre
                    Case 2
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    End Select
                Case 1
                    LUsuario.Text = Rad.SobreNombre
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1
                LUsuario.Text = Rad.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select
        Case 1
            LUsuario.Text = Rad.SobreNombre
        Case 2
            Session("mensaje1") = "Usuario Suspendido"
            Session("mensaje2") = "Pongase en Contacto con"
            Session("mensaje3") = "el Administrador del Sistema"
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


		If Not Page.IsPostBack Then
			Try

				Ssql = "Select NumCentro, RazonSocial, Siglas, RFC From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
				Comando.CommandText = Ssql
				Comando.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString())
				Rec = Comando.ExecuteReader()
				Rec.Read()
				CNumCentro.Text = Rec("NumCentro")
				LRazonSocialCentro.Text = Rec("RazonSocial")
				LSiglasCentro.Text = Rec("Siglas")
				LRFCCentro.Text = Rec("RFC")

			Catch
				Response.Redirect(Application("PaginaError") + "?back=-1&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description + "&sql=" + Ssql)
			Finally
				Rec.Close()
			End Try

			Try
				' Carga Combo de Empresas
				Ssql = "Select RazonSocial, NumEmpresa From TEmpresas Where NumEmpresa > 0 and RazonSocial <> 'BORRADO.'"
				Comando.CommandText = Ssql
				Rec = Comando.ExecuteReader()
				CNumEmpresa.DataSource = Rec
				CNumEmpresa.DataTextField = "RazonSocial"
				CNumEmpresa.DataValueField = "NumEmpresa"
				CNumEmpresa.DataBind()
				Dim Li As ListItem = New ListItem("TODAS LAS EMPRESAS", "-1")
				CNumEmpresa.Items.Insert(0, Li)

			Catch

			Finally
				Rec.Close()
			End Try

			' ------------------------------------------------------------------------------------------------------
			' Combo Series de Facturas
			' ------------------------------------------------------------------------------------------------------
			Try
				Ssql = "Select NumSerie, Descripcion = Descripcion + RTrim(LTrim(STR(NumFacturaSerie))) From TSeriesFact Where NumCentro > 0"
				Comando.CommandText = Ssql
				Rec = Comando.ExecuteReader()
				CSerie.DataSource = Rec
				CSerie.DataTextField = "Descripcion"
				CSerie.DataValueField = "NumSerie"
				CSerie.DataBind()
			Catch
			Finally
				Rec.Close()
			End Try

			Try
				Ssql = "Select TipoFactura, Descripcion From TTFactura "
				Comando.CommandText = Ssql
				Rec = Comando.ExecuteReader()
				CTTFactura.DataSource = Rec
				CTTFactura.DataTextField = "Descripcion"
				CTTFactura.DataValueField = "TipoFactura"
				CTTFactura.DataBind()
				For S As Integer = 0 To CTTFactura.Items.Count - 1
					CTTFactura.Items(S).Selected = True
				Next
			Catch
			Finally
				Rec.Close()
				Conexion.Close()
			End Try

			CFechaInicial.Value = FormatDateTime(DateAdd(DateInterval.Day, -1, Now()), DateFormat.ShortDate)
			CHoraInicial.Text = Left(FormatDateTime(DateAdd(DateInterval.Day, -1, Now()), DateFormat.ShortTime), 2) & Right(FormatDateTime(DateAdd(DateInterval.Day, -1, Now()), DateFormat.ShortTime), 2)

			CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
			CHoraFinal.Text = Left(FormatDateTime(Now(), DateFormat.ShortTime), 2) & Right(FormatDateTime(Now(), DateFormat.ShortTime), 2)
		End If
		Conexion.Close()

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Sub

	Private Sub TipoReporte_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipoReporte.SelectedIndexChanged
		PanelFechas.Visible = False
		PanelVencidas.Visible = False
		PanelConsumio.Visible = False
        PanelFacturas.Visible = False
        PanelIntervalo.Visible = False
        RadioOrden.Visible = True

        Select Case TipoReporte.SelectedItem.Value
			' Detallado
        Case 1
            PanelFechas.Visible = True
            PanelFacturas.Visible = True


			' Vencidas
		Case 2
			PanelVencidas.Visible = True


			' Por Consumo Electrico
        Case 3
            PanelFechas.Visible = True
            PanelConsumio.Visible = True

			' Meses Cargo Fijo
        Case 4
            PanelFechas.Visible = True
            PanelFacturas.Visible = True
            RadioOrden.Visible = False

        Case 5
			PanelFacturas.Visible = True
            PanelIntervalo.Visible = True

            RadioOrden.Visible = False

        Case 7

            PanelFechas.Visible = True

		End Select
	End Sub

	Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
		Dim Ssql, Vfechainicial, Vfechafinal, Sstr As String
		Dim X As Integer
		Dim Detallado As String

        If ChkDetallado.Checked Then
            Detallado = "1"
        Else
            Detallado = "0"
        End If

		If Len(CHoraInicial.Text) = 4 Then
			Vfechainicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2)
		Else
			Vfechainicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 1) & ":" & Right(CHoraInicial.Text, 2)
		End If

		If Len(CHoraFinal.Text) = 4 Then
			Vfechafinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)
		Else
			Vfechafinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 1) & ":" & Right(CHoraFinal.Text, 2)
		End If


		For X = 0 To CTTFactura.Items.Count - 1
			If CTTFactura.Items(X).Selected Then
				Sstr &= CTTFactura.Items(X).Value.ToString() & ","
			Else
				Sstr &= "-1,"
			End If
		Next

		Ssql = "/centro/reportes/facturas/reporte_facturas.aspx?"

		Select Case TipoReporte.SelectedItem.Value
        Case 1		'	Detallado
            Ssql &= "FechaInicial=" & Vfechainicial & _
                    "&FechaFinal=" & Vfechafinal & _
                    "&EmpresaInicial=" & CEmpresaInicial.Text & _
                    "&EmpresaFinal=" & CEmpresaFinal.Text & _
                    "&TTFactura=" & Sstr

            If COtros.Items(0).Selected Then
                Ssql &= "&Pagadas=1"
            End If
            If COtros.Items(1).Selected Then
                Ssql &= "&Adeudo=1"
            End If
            If COtros.Items(2).Selected Then
                Ssql &= "&Canceladas=1"
            End If
            If COtros.Items(3).Selected Then
                Ssql &= "&Detallado=1"
            End If

		Case 2		' Vencidas

			Ssql &= "Periodo1=" & CPeriodo1.Text & _
					"&Periodo2=" & CPeriodo2.Text & _
					"&Periodo3=" & CPeriodo3.Text & _
					"&NumEmpresa=" & CNumEmpresa.SelectedItem.Value.ToString()

		Case 3 		' Por Consumo Electrico

            Ssql &= "FechaInicial=" & Vfechainicial & _
                    "&FechaFinal=" & Vfechafinal & _
                    "&Consumio=" & CConsumio.Text & _
            "&Detallado=" & Detallado

        Case 4		'		Meses Cargo Fijo
            Ssql &= "FechaInicial=" & Vfechainicial & _
                    "&FechaFinal=" & Vfechafinal & _
                    "&EmpresaInicial=" & CEmpresaInicial.Text & _
                    "&EmpresaFinal=" & CEmpresaFinal.Text & _
                     "&TTFactura=" & Sstr

            If COtros.Items(0).Selected Then
                Ssql &= "&Pagadas=1"
            End If
            If COtros.Items(1).Selected Then
                Ssql &= "&Adeudo=1"
            End If
            If COtros.Items(2).Selected Then
                Ssql &= "&Canceladas=1"
            End If
            If COtros.Items(3).Selected Then
                Ssql &= "&Detallado=1"
            End If

        Case 5		' Por Intervalo
            Ssql &= "FacturaInicial=" & CFacturaInicial.Text & _
                      "&FacturaFinal=" & CFacturaFinal.Text & _
                      "&EmpresaInicial=" & CEmpresaInicial.Text & _
                      "&EmpresaFinal=" & CEmpresaFinal.Text & _
                      "&TTFactura=" & Sstr & _
                      "&NumSerie=" & CSerie.SelectedItem.Value.ToString


            If COtros.Items(0).Selected Then
                Ssql &= "&Pagadas=1"
            End If
            If COtros.Items(1).Selected Then
                Ssql &= "&Adeudo=1"
            End If
            If COtros.Items(2).Selected Then
                Ssql &= "&Canceladas=1"
            End If
            If COtros.Items(3).Selected Then
                Ssql &= "&Detallado=1"
            End If
        Case 7      'Ventas por Meses
            Ssql &= "FechaInicial=" & Vfechainicial & _
                    "&FechaFinal=" & Vfechafinal

        End Select

		Ssql &= "&NumCentro=" & CNumCentro.Text & "&TipoReporte=" & TipoReporte.SelectedItem.Value.ToString & "&Orden=" & RadioOrden.SelectedItem.Value.ToString

		Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(Ssql) & "','ReporteFactura','scrollbars=yes,resizable=no,width=1023,height=690,left=0,top=0');</script>")
    End Sub

End Class
