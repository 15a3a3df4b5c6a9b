''' <summary>
''' Renders a voucher for one account movement, chosen by the NumMov request value. Page_Load opens
''' a SQL Server connection from the application-level connection string. It then runs one query
''' that returns the centre's details, the company's details and the movement's amounts, and copies
''' the first row into the page labels. If connecting or querying fails, the browser is redirected
''' to the error page named in application state.
''' </summary>
Public Class comprobante_cargo_abono
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        '
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cm As New SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection
        Dim dr As SqlClient.SqlDataReader
        Dim Cons, Conn As String
        Dim NumMov As Integer

        Conn = Application("Conexion")
        NumMov = CInt(Request("NumMov"))
        Try
            cn = New SqlClient.SqlConnection(Conn)
            cn.Open()
            cm.Connection = cn
        Catch
            ' Response.Redirect ends the request here, so the query block below runs only with an
            ' open connection. The error URL carries the database and server names from
            ' application state.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + _
                                Application("BD") + _
                                ", Servidor: " + Application("Servidor") + _
                                "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' The CR-suffixed aliases keep the centre's columns apart from the company's columns
            ' of the same name. Subqueries turn each Estado code into its TEstados description and
            ' TipoMov into its TTipoMov description.
            Cons = "Select " & vbTab & _
                        "TCentrosSelvoto.RazonSocial As RazonSocialCR, " & _
                        "TCentrosSelvoto.Siglas As SiglasCR, " & _
                        "TCentrosSelvoto.Direccion As DireccionCR, " & _
                        "TCentrosSelvoto.Colonia As ColoniaCR, " & _
                        "TCentrosSelvoto.Ciudad As CiudadCR, " & _
                        "EstadoCR=(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), " & _
                        "TCentrosSelvoto.CodigoPostal As CodigoPostalCR, " & _
                        "TCentrosSelvoto.RFC As RFCCR, " & _
                        "TCentrosSelvoto.Telefono As TelefonoCR, " & _
                        "TCentrosSelvoto.Fax As FaxCR, " & _
                    "TEmpresas.RazonSocial As RazonSocial, " & _
                        "TEmpresas.Siglas As Siglas, " & _
                        "TEmpresas.Direccion As Direccion, " & _
                        "TEmpresas.Colonia As Colonia, " & _
                        "TEmpresas.Ciudad As Ciudad, " & _
                        "Estado=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado), " & _
                        "TEmpresas.CodigoPostal As CodigoPostal, " & _
                        "TEmpresas.RFC As RFC, " & _
                        "TEmpresas.Telefono As Telefono, " & _
                        "TEmpresas.Fax As Fax, " & _
                    "TipoMov=(Select Descripcion From TTipoMov Where TipoMov = TMovs.TipoMov), " & _
                        "Descripcion, " & _
                        "Monto, " & _
                        "Fecha, " & _
                        "SaldoAnt, " & _
                        "TMovs.Saldo As Saldo " & _
                "From TMovs, TEmpresas, TCentrosSelvoto " & _
                "Where " & vbTab & _
                        "TMovs.NumEmpresa = TEmpresas.NumEmpresa and " & _
                        "TCentrosSelvoto.NumCentro > 0 and " & _
                        "TCentrosSelvoto.Siglas <> 'BORRADO.' and " & _
                        "NumMov = " & NumMov.ToString
            cm.CommandText = Cons
            dr = cm.ExecuteReader
            ' Only the first row is used. The centre table is limited only by NumCentro > 0 and
            ' Siglas not equal to 'BORRADO.', so the first centre row returned fills the CR
            ' labels. If no movement matches NumMov, the first column read throws and the Catch
            ' redirects.
            dr.Read()
            LRazonSocialCR.Text = Trim(dr("RazonSocialCR")) & " (" & Trim(dr("SiglasCR")) & ")"
            LDireccionCR.Text = Trim(dr("DireccionCR")) & " Col.:" & Trim(dr("ColoniaCR"))
            LCiudadCR.Text = Trim(dr("CiudadCR")) & ", " & Trim(dr("EstadoCR")) & " C.P.:" & Trim(dr("CodigoPostalCR"))
            LTelefonoCR.Text = "Tel.:" & Trim(dr("TelefonoCR"))
            LRFCCR.Text = "RFC " & Trim(dr("RFCCR"))
            LFaxCR.Text = "Fax.:" & Trim(dr("FaxCR"))

            LRazonSocial.Text = Trim(dr("RazonSocial")) & " (" & Trim(dr("Siglas")) & ")"
            LDireccion.Text = Trim(dr("Direccion")) & " Col.:" & Trim(dr("Colonia"))
            LCiudad.Text = Trim(dr("Ciudad")) & ", " & Trim(dr("Estado")) & " C.P.:" & Trim(dr("CodigoPostal"))
            LTelefono.Text = "Tel.:" & Trim(dr("Telefono"))
            LRFC.Text = "RFC " & Trim(dr("RFC"))
            LFax.Text = "Fax.:" & Trim(dr("Fax"))


            LTipoMov.Text = CStr(dr("TipoMov"))
            LDescripcion.Text = CStr(dr("Descripcion"))
            ' FormatCurrency uses the current culture's currency format, so under es-MX 1500 shows
            ' as $1,500.00.
            LMonto.Text = FormatCurrency(dr("Monto"))
            LSaldoAnt.Text = FormatCurrency(dr("SaldoAnt"))
            LSaldo.Text = FormatCurrency(dr("Saldo"))
            LFecha.Text = Fechas.FechaHora(CStr(dr("Fecha")))
            LNumMov.Text = NumMov.ToString()
            dr.Close()
        Catch
            ' err=-1 marks a query failure, as opposed to err=0 for a connection failure. The
            ' query text is passed along with the error description.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + _
                                Codificar.QuitarCambioDeLinea(Err.Description, Cons))
        Finally
            ' This runs even after the redirect above aborts the request, so the connection opened
            ' in the first block is closed.
            cn.Close()
        End Try
    End Sub

End Class
