' centro.corte_empresas, the base class of the ASP class facturacion_marcar_desmarcar_corte_empresas_aspx
' (corte_empresas.aspx.vb), which no part holds: the control fields that class builds, and the cut of a
' credit company up to a date (95 is the option its menu ties to the cut): its sales still to invoice (what
' 032's credit invoice takes: unbilled sales, TipoMov 3, of a product) and what its invoices owe (053's
' query). Ajustar Movimientos marks sales as invoiced (NumFactura -1, no invoice's number) or unmarks them,
' oldest first, until the amount to invoice is the one asked; Ajustar Facturas pays the oldest debts with
' PagoFactura until the invoiced debt is the one asked.
Namespace centro
    Public Class corte_empresas
        Inherits System.Web.UI.Page

        Protected WithEvents Mensaje As Global.BunnyBear.msgBox
        Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents hdnOperacion As System.Web.UI.WebControls.HiddenField
        Protected WithEvents Titulo As System.Web.UI.WebControls.Label
        Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumSerie As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumCentro As System.Web.UI.WebControls.TextBox
        Protected WithEvents CImportePagoFacturas As System.Web.UI.WebControls.TextBox
        Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
        Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
        Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
        Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
        Protected WithEvents lblSaldo As System.Web.UI.WebControls.Label
        Protected WithEvents LRFC As System.Web.UI.WebControls.Label
        Protected WithEvents lblSaldoPorFacturar As System.Web.UI.WebControls.Label
        Protected WithEvents CFechaHasta As System.Web.UI.HtmlControls.HtmlInputText
        Protected WithEvents CHoraHasta As System.Web.UI.WebControls.TextBox
        Protected WithEvents BtnActualizar As System.Web.UI.WebControls.Button
        Protected WithEvents VHoraHasta As System.Web.UI.WebControls.RequiredFieldValidator
        Protected WithEvents VFechaHasta As System.Web.UI.WebControls.RequiredFieldValidator
        Protected WithEvents REFechaHasta As System.Web.UI.WebControls.CompareValidator
        Protected WithEvents REHoraHasta As System.Web.UI.WebControls.RegularExpressionValidator
        Protected WithEvents txtSaldoDeseado As System.Web.UI.WebControls.TextBox
        Protected WithEvents btnAjustarSaldoPorFacturar As System.Web.UI.WebControls.Button
        Protected WithEvents lblSaldoFacturado As System.Web.UI.WebControls.Label
        Protected WithEvents Range As System.Web.UI.WebControls.RangeValidator
        Protected WithEvents dgFacturasAUX As System.Web.UI.WebControls.DataGrid
        Protected WithEvents txtSaldoDeseadoFacturado As System.Web.UI.WebControls.TextBox
        Protected WithEvents BtnAjustarSaldoFacturado As System.Web.UI.WebControls.Button
        Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm
        Protected WithEvents dgFacturas As System.Web.UI.WebControls.DataGrid

        Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim Conexion As SqlConnection
            Dim Comando As New SqlCommand
            Dim LeerDatos As SqlDataReader
            Dim StrQuery As String

            Try
                Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
                Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
                idenvalidar.Value = Session("idenvalidar")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
            End Try

            Try
                Session("adaptador") = Session("IDSession")
                adaptador.Value = Session("adaptador")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
            End Try

            Dim ClaseSelvoto As New ClassSelvoto
            Select Case ClaseSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 95)
                Case 0
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                Case -1
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Corte a Empresas"
                    Session("mensaje3") = "Opcion: Corte a Empresas de Credito"
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                Case 1
                    LUsuario.Text = ClaseSelvoto.SobreNombre
                    CNumUsuario.Text = ClaseSelvoto.NumUsuario
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select

            CNumEmpresa.Text = Request("NumEmpresa")
            If Page.IsPostBack Then Exit Sub

            Try
                Conexion = New SqlConnection(Application("Conexion"))
                Conexion.Open()
                Comando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                StrQuery = "Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador"
                Comando.CommandText = StrQuery
                Comando.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("adaptador")))
                CNumCentro.Text = Convert.ToString(Comando.ExecuteScalar())

                StrQuery = "Select RazonSocial, Siglas, Direccion, RFC, Saldo From TEmpresas Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = StrQuery
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                LeerDatos = Comando.ExecuteReader()
                LeerDatos.Read()
                LRazonSocial.Text = LeerDatos("RazonSocial")
                LSiglas.Text = LeerDatos("Siglas")
                LDireccion.Text = LeerDatos("Direccion")
                LRFC.Text = LeerDatos("RFC")
                lblSaldo.Text = FormatNumber(LeerDatos("Saldo"), 2)
                LeerDatos.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + CNumEmpresa.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
            Finally
                Conexion.Close()
            End Try
        End Sub

        ' The company's sales up to the cut that 032's credit invoice takes, oldest first, with the mark given
        ' (0: still to invoice, -1: marked by the cut).
        Private Function Ventas(ByVal Comando As SqlCommand, ByVal NumFactura As Integer) As DataTable
            Dim Tabla As New DataTable
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.Parameters.AddWithValue("@FechaHasta", CFechaHasta.Value & " " & Fechas.Hora5(CHoraHasta.Text))
            Comando.Parameters.AddWithValue("@NumFactura", NumFactura)
            Comando.CommandText = "Set DateFormat dmy Select NumMov, Monto From TMovs " _
                & "Where TipoMov = 3 And NumEmpresa = @NumEmpresa And NumFactura = @NumFactura And Producto > 0 And FechaFact <= @FechaHasta " _
                & "Order By FechaFact, NumMov"
            Dim DataAdap As New SqlDataAdapter(Comando)
            DataAdap.Fill(Tabla)
            Return Tabla
        End Function

        ' The company's invoices still owed, oldest first (053's query).
        Private Function FacturasConAdeudo(ByVal Comando As SqlCommand) As DataTable
            Dim Tabla As New DataTable
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.CommandText = "Select NumFactura, NumSerie = TFacturas.NumSerie, Monto, Adeudo = Monto-MontoPagado, " _
                & "Factura = LTrim(RTrim(TSeriesFact.Descripcion)) + LTrim(RTrim(Str(NumFactura))) COLLATE Modern_Spanish_CI_AI, Fecha_Emision " _
                & "From TFacturas, TSeriesFact " _
                & "Where TFacturas.NumSerie = TSeriesFact.NumSerie and NumEmpresa = @NumEmpresa and Cancelada = 0 and Monto > MontoPagado + 1 " _
                & "Order By Fecha_Emision"
            Dim DataAdap As New SqlDataAdapter(Comando)
            DataAdap.Fill(Tabla)
            Return Tabla
        End Function

        Private Sub MostrarSaldos()
            Dim Conexion As SqlConnection
            Dim Comando As New SqlCommand
            Dim Tabla As DataTable
            Dim Fila As DataRow
            Dim Saldo As Decimal

            Try
                Conexion = New SqlConnection(Application("Conexion"))
                Conexion.Open()
                Comando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                For Each Fila In Ventas(Comando, 0).Rows
                    Saldo += Fila("Monto")
                Next
                lblSaldoPorFacturar.Text = FormatNumber(Saldo, 2)

                Saldo = 0
                Tabla = FacturasConAdeudo(Comando)
                For Each Fila In Tabla.Rows
                    Saldo += Fila("Adeudo")
                Next
                lblSaldoFacturado.Text = FormatNumber(Saldo, 2)
                dgFacturasAUX.DataSource = Tabla
                dgFacturasAUX.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Comando.CommandText))
            Finally
                Conexion.Close()
            End Try
        End Sub

        Private Sub BtnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActualizar.Click
            MostrarSaldos()
        End Sub

        Private Sub btnAjustarSaldoPorFacturar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjustarSaldoPorFacturar.Click
            Dim Conexion As SqlConnection
            Dim Transaccion As SqlTransaction
            Dim Comando As New SqlCommand
            Dim Fila As DataRow
            Dim Saldo As Decimal
            Dim Deseado As Decimal
            Dim Marcar As Boolean

            If txtSaldoDeseado.Text.Trim = "" Then Exit Sub
            Deseado = CDec(txtSaldoDeseado.Text)

            Try
                Conexion = New SqlConnection(Application("Conexion"))
                Conexion.Open()
                Transaccion = Conexion.BeginTransaction()
                Comando.Connection = Conexion
                Comando.Transaction = Transaccion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                For Each Fila In Ventas(Comando, 0).Rows
                    Saldo += Fila("Monto")
                Next
                ' Above the amount asked: mark the sales still to invoice; below it: unmark the marked ones.
                Marcar = Saldo > Deseado
                For Each Fila In Ventas(Comando, If(Marcar, 0, -1)).Rows
                    If (Marcar And Saldo - Fila("Monto") >= Deseado) Or (Not Marcar And Saldo + Fila("Monto") <= Deseado) Then
                        Saldo += If(Marcar, -Fila("Monto"), Fila("Monto"))
                        Comando.Parameters.Clear()
                        Comando.Parameters.AddWithValue("@NumFactura", If(Marcar, -1, 0))
                        Comando.Parameters.AddWithValue("@NumMov", Fila("NumMov"))
                        Comando.CommandText = "Update TMovs Set NumFactura = @NumFactura, NumSerie = 0 Where NumMov = @NumMov"
                        Comando.ExecuteNonQuery()
                    End If
                Next

                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Comando.Parameters.AddWithValue("@Descripcion", "Corte Empresa, Ajustar Movs a: " & txtSaldoDeseado.Text)
                Comando.CommandText = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) Values (@NumUsuario, @NumEmpresa, @Descripcion)"
                Comando.ExecuteNonQuery()
                Transaccion.Commit()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=404&ref=" + CNumEmpresa.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Comando.CommandText))
            Finally
                Conexion.Close()
            End Try
            MostrarSaldos()
        End Sub

        Private Sub BtnAjustarSaldoFacturado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAjustarSaldoFacturado.Click
            Dim Conexion As SqlConnection
            Dim Transaccion As SqlTransaction
            Dim Comando As New SqlCommand
            Dim Tabla As DataTable
            Dim Fila As DataRow
            Dim Pago As Decimal
            Dim MontoAPagar As Decimal
            Dim Pagado As Decimal

            If txtSaldoDeseadoFacturado.Text.Trim = "" Then Exit Sub

            Try
                Conexion = New SqlConnection(Application("Conexion"))
                Conexion.Open()
                Transaccion = Conexion.BeginTransaction()
                Comando.Connection = Conexion
                Comando.Transaction = Transaccion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                ' What is paid: the debt above the amount asked, spread over the oldest invoices.
                Tabla = FacturasConAdeudo(Comando)
                Pago = -CDec(txtSaldoDeseadoFacturado.Text)
                For Each Fila In Tabla.Rows
                    Pago += Fila("Adeudo")
                Next
                For Each Fila In Tabla.Rows
                    MontoAPagar = Math.Min(CDec(Fila("Adeudo")), Pago)
                    If MontoAPagar > 0 Then
                        Pago -= MontoAPagar
                        Pagado += MontoAPagar
                        Comando.Parameters.Clear()
                        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                        Comando.Parameters.AddWithValue("@NumSerie", Fila("NumSerie"))
                        Comando.Parameters.AddWithValue("@NumFactura", Fila("NumFactura"))
                        Comando.Parameters.AddWithValue("@MontoAPagar", MontoAPagar)
                        Comando.Parameters.AddWithValue("@Descripcion", "Corte a Empresa")
                        Comando.Parameters.AddWithValue("@Fecha", CFechaHasta.Value & " " & Fechas.Hora5(CHoraHasta.Text))
                        Comando.CommandText = "Set Dateformat dmy Exec PagoFactura @NumUsuario, @NumSerie, @NumFactura, @MontoAPagar, @Descripcion, @Fecha"
                        Comando.ExecuteNonQuery()
                    End If
                Next

                CImportePagoFacturas.Text = Pagado
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Comando.Parameters.AddWithValue("@Descripcion", "Corte Empresa, Ajustar Facturas a: " & txtSaldoDeseadoFacturado.Text & ", Pago: " & CImportePagoFacturas.Text)
                Comando.CommandText = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) Values (@NumUsuario, @NumEmpresa, @Descripcion)"
                Comando.ExecuteNonQuery()
                Transaccion.Commit()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=" + CNumEmpresa.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Comando.CommandText))
            Finally
                Conexion.Close()
            End Try
            MostrarSaldos()
        End Sub
    End Class
End Namespace
