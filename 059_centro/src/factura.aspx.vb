' Shows one invoice's details and the payment movements recorded against it, after checking the
' user's identifier and permission. Page_Load refreshes the page identifier, opens a connection
' and asks ClassSelvoto for permission 89, sending the user elsewhere unless the answer is 1. On
' the first request only, it reads the invoice row into the labels and calls DoDataBind.
' DoDataBind opens its own connection and fills the DatosPagos grid, and grid paging runs it
' again. The close button sends the user back to the list page chosen by the tipobusqueda query
' value.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Web
Imports System.Web.Mail
Imports System.Math
Imports System.web.UI

Partial Public Class factura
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
            ' The identifier is worked out again on every request from the previous session value
            ' and the posted idenvalidar2. It is stored in the session and in the idenvalidar
            ' control so the next postback can send it back.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch

            ' Response.Redirect ends the response, so the rest of Page_Load does not run after a
            ' failure here.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description) '1100 -> Error al obtener el identificador único del pagina

        End Try

        'Creamos los objetos a utilizar en nuestra pagina

        Dim Comando As New SqlCommand
        Dim Conexion As SqlConnection
        Dim Resultados As SqlDataReader

        Dim Cadena As String
        Dim StrSql As String

        'Obtenemos la cadena de conexión establecida en application_onstart 
        Cadena = Application("Conexion")
        ' These controls are filled from the query string on every request, postbacks included, so
        ' DoDataBind always sees the same company, invoice and series.
        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Try
            Conexion = New SqlConnection(Cadena)
            Conexion.Open()
            Comando.Connection = Conexion

        Catch

            ' StrSql has not been assigned yet at this point, so the sql part of the error URL is
            ' empty.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + StrSql)

        End Try

        Dim Permiso As New ClassSelvoto

        ' Result codes used here: 0 is an error, -1 means no privilege, 1 allows access and shows
        ' the user's nickname, and 2 means the user is suspended. For -1 and 2 the three mensaje
        ' session values carry the text shown by selvoto.asp. Any other code redirects nowhere.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 89)

            Case 0
                Conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + StrSql)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Mantenimiento Facturas"
                Session("mensaje3") = "Opcion: Consultar Consulta Facturas"
                Conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Permiso.SobreNombre

            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The invoice details are read only on the first request, not on postbacks from paging or
        ' the close button.
        If Not Page.IsPostBack Then

            Try

                ' Subqueries turn the lookup codes into descriptions. Adeudo is the balance, so
                ' Monto 1000 with MontoPagado 400 gives 600. Factura joins the series description
                ' to T-SQL Str(NumFactura), which right-pads the number to width 10. The row is
                ' found by invoice number and series only, not by company.
                StrSql = "Select 	Monto, MontoPagado, Fecha_Emision, Fecha_Cancelacion, Fecha_Real, Fecha_Pago, Concepto, InfoAdicional, Cancelada, NumFacturaSustituta, " & _
                    "TipoPago=(Select Descripcion From TTPago Where TipoPago = TFacturas.TipoPago), Adeudo=Monto-MontoPagado, " & _
                    "UsuarioF=(Select SobreNombre From TUsuarios Where NumUsuario = TFacturas.NumUsuario), " & _
                    "TipoFactura=(Select Descripcion From TTFactura Where TipoFactura = TFacturas.TipoFactura), " & _
                    "Factura=(Select Descripcion From TSeriesFact Where NumSerie = TFacturas.NumSerie)+Str(NumFactura), " & _
                    "RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                    "Direccion=(Select Direccion+Colonia From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                    "Ciudad=(Select RTrim(Ciudad)+', '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) " & _
                    "From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                    "RFC=(Select RFC From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) From TFacturas " & _
                    "Where NumFactura = @NumFactura and NumSerie = @NumSerie"

                Comando.CommandText = StrSql
                ' The values are passed as text from the query string. SQL Server converts them to
                ' the column types.
                Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)


                Resultados = Comando.ExecuteReader
                ' Only the first matching row is read.
                Resultados.Read()


                LFactura.Text = Resultados("Factura")
                LRazonSocial.Text = Resultados("RazonSocial")
                LDireccion.Text = Resultados("Direccion")
                LCiudad.Text = Resultados("Ciudad")
                LRFC.Text = Resultados("RFC")
                LMonto.Text = FormatCurrency(Resultados("Monto"))
                LMontoPagado.Text = FormatCurrency(Resultados("MontoPagado"))
                ' Date and time are shown side by side in short form, for example "15/03/2020
                ' 10:30 a.m.", depending on the server culture.
                LFecha_Emision.Text = FormatDateTime(Resultados("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(Resultados("Fecha_Emision"), DateFormat.ShortTime)


                ' The cancellation date is optional. IsDate is False for a database null, so the
                ' label keeps its design-time text.
                If IsDate(Resultados("Fecha_Cancelacion")) Then
                    LFecha_Cancelacion.Text = FormatDateTime(Resultados("Fecha_Cancelacion"), DateFormat.ShortDate) & " " & FormatDateTime(Resultados("Fecha_Cancelacion"), DateFormat.ShortTime)
                End If


                LFecha_Real.Text = FormatDateTime(Resultados("Fecha_Real"), DateFormat.ShortDate) & " " & FormatDateTime(Resultados("Fecha_Real"), DateFormat.ShortTime)


                ' A missing payment date marks the invoice as unpaid, shown in red.
                If IsDate(Resultados("Fecha_Pago")) Then
                    LFecha_Pago.Text = FormatDateTime(Resultados("Fecha_Pago"), DateFormat.ShortDate) & " " & FormatDateTime(Resultados("Fecha_Pago"), DateFormat.ShortTime)
                Else
                    LFecha_Pago.Text = "Factura no Pagada"
                    LFecha_Pago.ForeColor = Color.Red
                End If

                LConcepto.Text = Resultados("Concepto")
                LInfoAdicional.Text = Resultados("InfoAdicional")

                ' Cancelada is compared as the text "0". Any other value shows the CANCELADA
                ' label.
                If Resultados("Cancelada") <> "0" Then
                    LCancelada.Visible = True
                    LCancelada.Text = "CANCELADA"
                End If

                LTipoPago.Text = Resultados("TipoPago")
                LAdeudo.Text = FormatCurrency(Resultados("Adeudo"))
                LTipoFactura.Text = Resultados("TipoFactura")
                LUsuarioF.Text = Resultados("UsuarioF")


                Resultados.Close()

            Catch

                ' The reader may not exist yet if the command failed, hence the check. The
                ' connection is closed before leaving the page.
                If Not Resultados Is Nothing Then Resultados.Close()
                Conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=161&error=" + Err.Description + "&sql=" + StrSql)

            End Try

            ' The payments grid is bound only after the invoice labels are filled.
            DoDataBind()

        End If

        ' This closes the connection opened at the top of Page_Load on both first requests and
        ' postbacks.
        Conexion.Close()

    End Sub

    ''' <summary>
    ''' Uses its own connection, separate from the one in Page_Load, so it can run alone when the
    ''' grid pages. It fills a "Pagos" table and binds the grid to that table's default view.
    ''' </summary>
    Protected Sub DoDataBind()

        Dim Conexion As SqlConnection

        Dim manager As SqlDataAdapter
        Dim DSquery As New dataset

        Dim Cadena As String
        Dim StrSql As String

        Cadena = Application("Conexion")

        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")


        Try
            Conexion = New SqlConnection(Cadena)
            Conexion.Open()

        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + StrSql)

        End Try

        Try



            ' Only movements of types 7, 8, 9 and 10 are listed. Unlike the invoice query, this
            ' one also filters by company.
            StrSql = "Select 	NumMov, Descripcion, Monto, Fecha, TipoMov, " & _
                     "Usuario=(Select SobreNombre From TUsuarios Where NumUsuario = TMovs.NumUsuario) " & _
                     "From TMovs Where 	TipoMov in (7,8,9,10) " & _
                     "and NumEmpresa = @NumEmpresa and NumFactura = @NumFactura and NumSerie = @NumSerie"

            manager = New SqlDataAdapter(StrSql, Conexion)
            manager.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            manager.SelectCommand.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            manager.SelectCommand.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            manager.Fill(DSquery, "Pagos")

            DatosPagos.DataSource = DSquery.Tables("Pagos").DefaultView
            DatosPagos.DataBind()

        Catch

            Response.Redirect(Application("PaginaError") + "?back=-2&err=167&error=" + Err.Description + "&sql=" + StrSql)

        Finally
            ' Finally also runs when Response.Redirect aborts the request from the Catch block, so
            ' the connection is always closed.
            Conexion.Close()
        End Try
    End Sub

    Private Sub DatosPagos_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosPagos.PageIndexChanged
        ' The DataGrid does not keep its rows between requests, so the new page index is set first
        ' and the data is bound again.
        DatosPagos.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click

        Dim tipobusq As String
        tipobusq = Request("tipobusqueda")

        ' Each option returns to its list page with the search values it came from. Any other
        ' value, or no value, redirects nowhere and the page simply posts back.
        Select Case tipobusq

            Case "1"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
            Case "2"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
            Case "3"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?Adeudo=" & Request("Adeudo"))

        End Select

    End Sub

End Class
