Imports System.Data.SqlClient

''' <summary>
''' Shows one pending manual sale for the station of the signed-in remote user and lets the user
''' delete it after a confirmation. Page_Load can refresh the user's session values from request
''' data through RemotoGas, then stops unless the session holds a positive remote user number. It
''' then loads the sale by its number and station and fills the labels. The button only asks for
''' confirmation through the hidden field hid_f. On a later postback where hid_f is "1", Page_Load
''' calls ConsiderarVentaFinalizada, which deletes the row and redirects.
''' </summary>
Public Class finalizar_venta_manual_remoto2
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RR As SqlDataReader

        ' This page's address is stored in the session on every request, including requests that
        ' stop at the user check below.
        Session("Action") = "/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto2.aspx?nada=0"

        ' When Bandera is "1", the request's station and name are validated and replace the
        ' session values; otherwise the values already in the session are used.
        If Request("Bandera") = "1" Then
            Dim A As New RemotoGas
            A.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))
            Session("NumUsuarioRemoto") = A.NumUsuarioRemoto
            Session("NumEs") = A.NumEs
            Session("SobreNombre") = A.SobreNombre
            Session("Reportes") = A.Reportes
            Session("VentasManuales") = A.VentasManuales
        End If

        ' Requests without a positive remote user number end here, so the labels stay empty.
        If Session("NumUsuarioRemoto") <= 0 Then
            Exit Sub
        End If

        LUsuario.Text = CStr(Session("SobreNombre"))

        Dim RC As New SqlCommand
        Dim Conn As SqlConnection
        Dim SQL As String

        Dim StrConn As String = Application("Conexion")

        Try
            Conn = New SqlConnection(StrConn)
            Conn.Open()
            RC.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' The sale number is read from the request on every load and kept in this control, so
        ' ConsiderarVentaFinalizada deletes the same row that is shown.
        CNumVentaPendiente.Text = Request("NumVentaPendiente")

        Try
            ' Filtering by NumEs as well as the sale number limits the lookup to the session
            ' user's station.
            SQL = "Select NumVentaPendiente, NumEs, NumPoscarga, CodAut2, Monto, FechaMov, RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TVentasPendientes.NumEmpresa) From TVentasPendientes Where NumVentaPendiente = @NumVentaPendiente and NumEs = @NumEs"
            RC.CommandText = SQL
            RC.Parameters.AddWithValue("@NumVentaPendiente", CNumVentaPendiente.Text)
            RC.Parameters.AddWithValue("@NumEs", Session("NumEs"))

            RR = RC.ExecuteReader
            RR.Read()
            LRazonSocial.Text = RR("RazonSocial")
            LFechaMov.Text = Fechas.FechaHora(RR("FechaMov"))
            LMonto.Text = FormatCurrency(RR("Monto"))
            LNumEs.Text = RR("NumEs")
            LNumPosCarga.Text = RR("NumPosCarga")
            LCodAut2.Text = Trim(RR("CodAut2"))
            ' The displayed code is the trimmed CodAut2 followed by the integer from
            ' Codificar.CodificarCadena plus 20419. For example, if the call returns 100, "AB"
            ' becomes "AB20519".
            LCodAut2.Text = LCodAut2.Text & (CInt(Codificar.CodificarCadena(LCodAut2.Text)) + 20419).ToString
            LCodAut2Aux.Value = LCodAut2.Text
        Catch
        Finally
            If Not RR Is Nothing Then RR.Close()
            Conn.Close()
        End Try

        ' The row is loaded and displayed again before the confirming postback deletes it.
        If Page.IsPostBack Then
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                ConsiderarVentaFinalizada()
            End If
        End If
    End Sub


    Private Sub BtnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresar.Click
        ' The row is not deleted here; deletion happens on a later postback in which hid_f arrives
        ' as "1".
        Mensaje.confirm("Seguro de Considerar la Venta Finalizada, una vez finalizada no podras obtener el Codigo de Registro", "hid_f")
    End Sub


    ''' <summary>
    ''' Deletes the pending sale shown on the page, then returns to
    ''' finalizar_venta_manual_remoto.aspx.
    ''' </summary>
    Private Sub ConsiderarVentaFinalizada()
        Dim RC As New SqlCommand
        Dim Conn As SqlConnection
        Dim SQL As String
        Dim StrConn As String = Application("Conexion")

        Try
            Conn = New SqlConnection(StrConn)
            Conn.Open()
            RC.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' The delete uses the same number-and-station pair as the lookup, so a number from
            ' another station matches no row.
            SQL = "Delete TVentasPendientes Where NumVentaPendiente = @NumVentaPendiente and NumEs = @NumEs"
            RC.CommandText = SQL
            RC.Parameters.AddWithValue("@NumVentaPendiente", CNumVentaPendiente.Text)
            RC.Parameters.AddWithValue("@NumEs", Session("NumEs"))
            RC.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + SQL)
        Finally
            Conn.Close()
        End Try
        ' This redirect is reached only when the delete did not fail, and it runs after Finally
        ' closes the connection.
        Response.Redirect("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto.aspx")
    End Sub
End Class
