Imports msgBox
Imports System.Web.UI.WebControls

''' <summary>
''' Shows one company's invoices in a paged grid and adds links, colours and an action menu to each
''' row. Page_Load turns query-string values into a popup script, refreshes the session identifiers,
''' reads the workstation's center and fills Combo with the user's allowed actions. On the first
''' load it also reads the company, builds the invoice query, keeps it in Session("Sql") and binds
''' it, fills the series list and can reactivate one electronic-invoice transaction. DoDataBind runs
''' the SQL it is given, binds DatosFacturas and then edits cells by position, copying Combo's items
''' into every row's COpcion list. Paging and the search button both bind again through DoDataBind,
''' sharing Session("Sql") and Session("CurrentPageIndex").
''' </summary>
Public Class listar_facturas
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

    ''' <summary>
    ''' Runs on every request, postbacks included, so the identifiers, the center and Combo are
    ''' rebuilt each time before any paging or search event reads them.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim conexion As System.Data.SqlClient.SqlConnection
        Dim comando As SqlClient.SqlCommand
        Dim Rs As SqlClient.SqlDataReader
        ' Stays Nothing until the first query is assigned, so an error URL built before then
        ' carries an empty sql value.
        Dim sql As String


        If Not Page.IsPostBack Then
            ' A missing parameter compares equal to an empty string in Visual Basic, so it takes
            ' the Else branch and clears any earlier script.
            If Request("NombreArchivoFacturaElectronica") <> "" Then

                Dim NombreArchivoFacturaElectronica = Request("NombreArchivoFacturaElectronica").Trim
                ' Replaces the literal three-character text "%0d" with a space before the message
                ' test.
                NombreArchivoFacturaElectronica = NombreArchivoFacturaElectronica.Replace("%0d", " ")

                ' A value starting with "MENSAJE" is message text, not a file name, so it goes to
                ' the messages popup; any other value is opened as a file under /FE-PDF/ in the
                ' folder given by CarpetaEnFE_PDF.
                If Left(NombreArchivoFacturaElectronica, 7) = "MENSAJE" Then
                    lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(NombreArchivoFacturaElectronica) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else
                    ' Uses the trimmed request value again rather than the copy with "%0d"
                    ' replaced, and takes the window features from Session("VentanaFE").
                    lblEjecutar.Text = "<script>window.open('/FE-PDF/" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(Request("CarpetaEnFE_PDF"))) + "/" + System.Web.HttpUtility.JavaScriptStringEncode(Request("NombreArchivoFacturaElectronica").Trim) + "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                End If
            Else
                lblEjecutar.Text = ""
            End If

        End If


        'Inicio de Manejo del identificador-------------------------------------------------------------------------
        Try
            ' Both values are stored in session on every request. The identifier is also copied
            ' into the hidden field idenvalidar. A failure redirects with code 1100, and
            ' Response.Redirect ends the request, so nothing below runs.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Fin del manejo del identificador---------------------------------------------------------------------------

        'Inicio de la validacion del Numero de Estacion de trabajo
        Try
            ' The workstation key is the session ID itself, kept as "adaptador" and used below to
            ' find the workstation's center and default series.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        'Fin de la validacion del adaptador

        Dim conString As String = Application("Conexion")
        ' One command object serves every query in Page_Load, which is why its parameters are
        ' cleared before each new text.
        comando = New System.Data.SqlClient.SqlCommand
        ' Reused for each list item created below.
        Dim Li As New System.Web.UI.WebControls.ListItem

        Try
            conexion = New System.Data.SqlClient.SqlConnection(conString)
            conexion.Open()
            comando.Connection = conexion
        Catch
            ' Connection failures report the database and server names from application state.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        ' Only Finally, no Catch: the connection is closed on every exit, including a redirect,
        ' because Redirect ends the request by raising an exception that still runs Finally
        ' blocks.
        Try
        Try
            sql = "Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador"
            comando.CommandText = sql
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("adaptador")))
            ' Only the first row is read. If the workstation is not registered, Read returns
            ' False, reading NumCentro throws, and the Catch redirects.
            Rs = comando.ExecuteReader
            Rs.Read()
            CNumCentro.Text = Rs("NumCentro")
            Rs.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
        End Try

        ''--------------------------------------------
        ' Cargamos el combo de opciones
        ''--------------------------------------------
        sql = "Select Opcion From TOpcionesAut " _
            & "Where 	NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = @Identificador) and " _
            & "Opcion Between 81 and 89 "

        Try
            comando.CommandText = sql
            comando.Parameters.Clear()
            ' Allowed options are looked up by the user's identifier, not the workstation key.
            comando.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("idenvalidar")))
            Rs = comando.ExecuteReader
            Combo.Items.Clear()
            ' A placeholder with value -1 heads the list, so a real choice always changes the
            ' selection.
            Li = New System.Web.UI.WebControls.ListItem("-Elige una Opcion-", -1)
            Combo.Items.Add(Li)

            While Rs.Read()
                ' Only codes 81, 83, 85, 87 and 89 become items, so even codes in the range are
                ' ignored here. Code 81 also adds "Cancelar Especial" with value 90, which lies
                ' outside the queried range and can only arrive this way.
                Select Case Rs("Opcion")
                    Case 81
                        Li = New System.Web.UI.WebControls.ListItem("Cancelar", 81)
                        Combo.Items.Add(Li)
                        Li = New System.Web.UI.WebControls.ListItem("Cancelar Especial", 90)
                        Combo.Items.Add(Li)
                    Case 83
                        Li = New System.Web.UI.WebControls.ListItem("ReImprimir", 83)
                        Combo.Items.Add(Li)
                    Case 85
                        Li = New System.Web.UI.WebControls.ListItem("Cancelar Pago", 85)
                        Combo.Items.Add(Li)
                    Case 87
                        Li = New System.Web.UI.WebControls.ListItem("Aplicar Pago", 87)
                        Combo.Items.Add(Li)
                    Case 89
                        Li = New System.Web.UI.WebControls.ListItem("Consultar", 89)
                        Combo.Items.Add(Li)
                End Select
            End While
            Rs.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
        End Try

        ' First load only: the company, invoice list, series and any reactivation are handled
        ' once, and later postbacks rely on the grid's view state and on Session("Sql").
        If Not (Page.IsPostBack) Then

            ' The button navigates on the client, so it never posts back to this page.
            BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx';"

            sql = "Select NumEmpresa, RazonSocial, Siglas, RFC From TEmpresas " _
                & "Where NumEmpresa = @NumEmpresa"
            comando.CommandText = sql
            comando.Parameters.Clear()
            ' NumEmpresa comes from the query string, so every link that comes back here must
            ' carry it.
            comando.Parameters.AddWithValue("@NumEmpresa", Convert.ToString(Request("NumEmpresa")))

            Try
                Rs = comando.ExecuteReader

                Rs.Read()
                CNumEmpresa.Text = Rs("NumEmpresa")
                CRazonSocial.Text = Rs("RazonSocial")
                CSiglas.Text = Rs("Siglas")
                CRFC.Text = Rs("RFC")

            Catch
                ' A missing company makes the field reads throw, and this redirect passes the
                ' requested number as ref with code 160.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + Request("NumEmpresa") + "&error=" + Err.Description + "&sql=" + sql)

            Finally
                Rs.Close()
            End Try

            ' Computed columns: ErrorFacturaElectronica is blank when verified, otherwise it is
            ' the latest GeneraCFD response. VerificadaCCFD is 1 only for a cancelled invoice with
            ' no electronic record whose certificate, original string and file name are all blank.
            ' Factura joins the series description, invoice number, "-", electronic series and
            ' electronic number: description "A", 15, "F", 7 give "A15-F7" because LTrim removes
            ' Str's leading spaces. Adeudo is Monto minus MontoPagado. NombreArchivo is one
            ' non-blank file name.
            sql = "Select 	NumFactura, NumUsuario, NumSerie, Concepto, Fecha_Emision, Monto, Cancelada,  TipoFactura, SerieElectronica, VerificadaCFD, " _
                & "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  '' " _
                    & "Else  (Select top 1 Respuesta From TTransaccionesFacturaElectronica " _
                              & "Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'GeneraCFD' " _
                              & "Order by Fecha desc) End, " _
                & "VerificadaCCFD = Case When Cancelada = 1 and " _
                        & "(Select Count(*) From TFacturasElectronicas " _
                         & "Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' " _
                           & "and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " _
                & "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ " _
                & "'-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " _
                & "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica " _
                & "Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'EnviarCFD' Order By Fecha Desc), " _
                & "Adeudo = Monto - MontoPagado, " _
                & "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas " _
                & "Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> '') " _
            & "From TFacturas Where NumEmpresa = " & CNumEmpresa.Text

            'Verificamos el tipo de carga del query
            If IsNumeric(Session("FacturaInicial")) Then
                ' Only the initial value is tested for being numeric; the final value from session
                ' is added to the SQL text as it is.
                sql &= " and NumFactura Between " & Session("FacturaInicial").ToString & " and " & Session("FacturaFinal").ToString
                ' These boxes are overwritten below when the workstation's series is found.
                CFacturaInicial.Text = CStr(Session("FacturaInicial"))
                CFacturaFinal.Text = CStr(Session("FacturaFinal"))
            End If

            ' The query is kept in session so paging and reactivation can bind the same list
            ' again; Band True keeps the stored page index.
            sql &= " Order by Fecha_Real Desc"
            Session("Sql") = sql
            DoDataBind(sql, True)

            ' Cargamos los datos de la serie en uso
            ' Series de todos los negocios y procesos
            Try
                ' T-SQL Str pads the number to ten characters by default, so each item shows the
                ' description, then spaces, then the series counter. The empty Catch leaves the
                ' list empty if this fails.
                sql = "Select NumSerie, Descripcion = Descripcion+Str(NumFacturaSerie) From TSeriesFact"
                comando.CommandText = sql
                Rs = comando.ExecuteReader
                CNumSerie.DataTextField = "Descripcion"
                CNumSerie.DataValueField = "NumSerie"
                CNumSerie.DataSource = Rs
                CNumSerie.DataBind()
            Catch
            Finally
                Rs.Close()
            End Try

            '------------------------------------------------------------------
            ' Calculamos el número de factura asignado para la siguiente venta
            ' Así mostramos el intervalo de facturas.
            '------------------------------------------------------------------
            Try
                ' Finds the workstation's default series through NumSerie1 and selects it in the
                ' list loaded just above, so the two queries must run in this order.
                sql = "Select NumSerie, NumFacturaSerie From TSeriesFact " _
                    & "Where NumSerie in (Select NumSerie1 From TEstacionesTrabajo Where Identificador = @Identificador)"
                comando.CommandText = sql
                comando.Parameters.Clear()
                comando.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("adaptador")))
                Rs = comando.ExecuteReader
                Rs.Read()
                CNumSerie.SelectedIndex = CNumSerie.Items.IndexOf(CNumSerie.Items.FindByValue(CStr(Rs("NumSerie"))))
                ' The counter minus one is shown as both range ends: a counter of 120 puts 119 in
                ' both boxes.
                CFacturaInicial.Text = CStr(Rs("NumFacturaSerie") - 1)
                CFacturaFinal.Text = CFacturaInicial.Text
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
            Finally
                Rs.Close()
            End Try

            '------------------------------------------------------------------
            ' Reimprimir la factura
            '------------------------------------------------------------------

            If Request("ReactivarTransaccion") = "1" Then

                ' Both values are converted implicitly to Integer before they go into the SQL text
                ' below.
                Dim NumFactura As Integer = Request("NumFactura")
                Dim NumSerie As Integer = Request("NumSerie")

                ' Picks one GeneraCFD income ('I') transaction for this invoice whose Estado is
                ' not 8. Top 1 has no Order By here, and if no row matches, nothing is shown.
                sql = "Select top 1 NumTransaccion From TTransaccionesFacturaElectronica " _
                    & "Where NumFactura = " & NumFactura.ToString & " and  NumSerie = " & NumSerie.ToString & " and " _
                    & " Operacion = 'GeneraCFD' and " _
                    & " Estado <> 8 and " _
                    & " TipoComprobante = 'I'"

                comando.CommandText = sql
                Rs = comando.ExecuteReader

                If Rs.Read Then
                    Dim NumTransaccion As Integer = Rs("NumTransaccion")
                    Dim ReactivaFactura As New factFacturas
                    ' A reply starting with "OK" means the reactivation was accepted.
                    ' EsperarRespuesta is then called with the transaction number, the current
                    ' time and the connection string, and its result decides what is displayed.
                    Dim Respuesta As String = ReactivaFactura.ReactivarTransaccion(NumTransaccion, Application("Conexion"))

                    If Left(Respuesta, 2) = "OK" Then
                        Dim RespuestaTransaccion As factFacturas.RespuestaTransaccion = ReactivaFactura.EsperarRespuesta(NumTransaccion, Now, conString)

                        If Not RespuestaTransaccion.HuboError Then
                            ' The folder name is the four-digit year followed by the month padded
                            ' to two digits, so month 3 becomes "03" after the year.
                            Dim Carpeta As String = RespuestaTransaccion.FechaFactura.Year.ToString & RespuestaTransaccion.FechaFactura.Month.ToString.PadLeft(2, "0")

                            If Left(RespuestaTransaccion.Respuesta, 7) = "MENSAJE" Then
                                lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(RespuestaTransaccion.Respuesta) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                            Else
                                ' Adds ".pdf" to the returned name, unlike the query-string path
                                ' at the top, which opens the name as given.
                                lblEjecutar.Text = "<script>window.open('/FE-PDF/" + Carpeta + "/" + System.Web.HttpUtility.JavaScriptStringEncode(RespuestaTransaccion.NombreArchivo.Trim) + ".pdf','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                            End If

                            ' Binds again from the stored query so the grid shows the reactivated
                            ' invoice's new state.
                            DoDataBind(Session("Sql"), True)
                        Else
                            lblMensaje.Text = RespuestaTransaccion.Respuesta
                        End If

                    Else
                        lblMensaje.Text = "NO SE PUDO REACTIVAR LA TRANSACCION<br />" & Respuesta
                    End If


                    ' factFacturas keeps its own connection in objConn; it is closed here only
                    ' when a transaction row was found.
                    ReactivaFactura.objConn.Close()
                    ReactivaFactura = Nothing
                End If

            End If
        End If

        Finally
            ' Closes the shared connection. It runs even after a redirect inside the outer Try.
            conexion.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the grid from any SQL text and then decorates its rows. Band False always starts at
    ''' page 0; Band True reuses Session("CurrentPageIndex") when it holds a number. It opens and
    ''' closes its own connection, separate from Page_Load's.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String, ByVal Band As Boolean)

        Dim conexion As System.Data.SqlClient.SqlConnection
        Dim ad As System.Data.SqlClient.SqlDataAdapter
        Dim ds As Data.DataSet

        Dim ContEstaciones As Integer

        'Tenemos que verificar que el valor de currentpageindex este en sesión
        If Not (IsNumeric(Session("CurrentPageIndex"))) Or Band = False Then
            Session("CurrentPageIndex") = 0
        End If

        DatosFacturas.CurrentPageIndex = Session("CurrentPageIndex")

        Dim conString As String = Application("Conexion")
        Dim Li As New System.Web.UI.WebControls.ListItem

        Try
            conexion = New System.Data.SqlClient.SqlConnection(conString)
            conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            ad = New System.Data.SqlClient.SqlDataAdapter(Sql, conexion)

            ds = New Data.DataSet
            ad.Fill(ds, "TFacturas")
            DatosFacturas.DataSource = ds.Tables("TFacturas").DefaultView

            ' DataBind throws when the stored page is past the last page, for example page 5 after
            ' a search that returns two pages, so it retries from page 0 and resets the session
            ' value.
            Try
                DatosFacturas.DataBind()
            Catch
                DatosFacturas.CurrentPageIndex = 0
                Session("CurrentPageIndex") = 0
                DatosFacturas.DataBind()
            End Try

            ' Only the rows of the current page are visited. Cells are addressed by position, so
            ' reordering the grid's columns changes what every test below reads.
            For ContEstaciones = 0 To DatosFacturas.Items.Count - 1
                With DatosFacturas.Items(ContEstaciones).Cells(6)
                    ' Opens a small table in cell 6 with the RM link. The table is left open so
                    ' the PDF cell can be added before it is closed.
                    .Text = "<table cellpadding='1' cellspacing='0' class='TablaAngosta'>" _
                        & "<tr>" _
                        & "<td>" _
                            & "<a href='#' onclick='VerReporteFactura(" & CNumCentro.Text & ", " & DatosFacturas.Items(ContEstaciones).Cells(1).Text & ", " & DatosFacturas.Items(ContEstaciones).Cells(0).Text & ", " & Request("NumEmpresa") & ")'>RM</a>" _
                          & "</td>"
                End With

                ''Se agrega link para visualizar la factura electronica
                If DatosFacturas.Items(ContEstaciones).Cells(13).Text.Trim <> "" And DatosFacturas.Items(ContEstaciones).Cells(13).Text.Trim <> "&nbsp;" And DatosFacturas.Items(ContEstaciones).Cells(8).Text = "0" Then
                    ' Runs only when cell 13 holds text other than the grid's "&nbsp;" for empty,
                    ' and cell 8 is "0". The folder is built from cell 17's date as year plus
                    ' two-digit month, as in the reactivation path.
                    Dim FechaRealCarpeta As String = CDate(DatosFacturas.Items(ContEstaciones).Cells(17).Text).Year.ToString & CDate(DatosFacturas.Items(ContEstaciones).Cells(17).Text).Month.ToString.PadLeft(2, "0")

                    With DatosFacturas.Items(ContEstaciones).Cells(6)
                        .Text = DatosFacturas.Items(ContEstaciones).Cells(6).Text _
                            & "<td>-</td>" _
                            & "<td>" _
                                & "<a href='#' onclick='VerFactura(""" & DatosFacturas.Items(ContEstaciones).Cells(13).Text.Trim & """, """ & FechaRealCarpeta & """);'>PDF</a>" _
                             & "</td>"
                    End With
                End If

                ' Closes the row and table opened in cell 6 for every row, whether or not the PDF
                ' link was added.
                DatosFacturas.Items(ContEstaciones).Cells(6).Text = DatosFacturas.Items(ContEstaciones).Cells(6).Text & "</tr></table>"

                ' Rows whose cell 8 is not "0" are painted red with white text. The same test
                ' later cuts their menu down to Consultar.
                If DatosFacturas.Items(ContEstaciones).Cells(8).Text <> "0" Then
                    DatosFacturas.Items(ContEstaciones).BackColor = Drawing.Color.Red
                    DatosFacturas.Items(ContEstaciones).ForeColor = Drawing.Color.White
                End If

                ' Compares with the formatted text "$0.00", so it depends on the column's currency
                ' format and the server culture.
                If DatosFacturas.Items(ContEstaciones).Cells(4).Text <> "$0.00" Then
                    DatosFacturas.Items(ContEstaciones).Cells(4).ForeColor = Drawing.Color.Red
                End If

                'Resaltamos las facturas electrónicas VerificadaCFD
                If DatosFacturas.Items(ContEstaciones).Cells(10).Text = "1" Then
                    DatosFacturas.Items(ContEstaciones).Cells(2).BackColor = Drawing.Color.LightSteelBlue

                    If DatosFacturas.Items(ContEstaciones).Cells(11).Text <> "1" Then
                        DatosFacturas.Items(ContEstaciones).Cells(2).BackColor = Drawing.Color.Pink
                    End If

                    If DatosFacturas.Items(ContEstaciones).Cells(12).Text = "1" Then
                        DatosFacturas.Items(ContEstaciones).Cells(2).BackColor = Drawing.Color.Purple
                    End If

                    If Not DatosFacturas.Items(ContEstaciones).Cells(11).Text = "1" And DatosFacturas.Items(ContEstaciones).Cells(12).Text = "1" Then
                        DatosFacturas.Items(ContEstaciones).Cells(2).BackColor = Drawing.Color.Red
                    End If
                End If

                ' State "2" shows a green envelope, an empty cell shows nothing, and any other
                ' state shows a red one.
                If DatosFacturas.Items(ContEstaciones).Cells(14).Text = "2" Then
                    CType(DatosFacturas.Items(ContEstaciones).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreVerde.gif' />"
                ElseIf DatosFacturas.Items(ContEstaciones).Cells(14).Text.Trim = "&nbsp;" Then
                    CType(DatosFacturas.Items(ContEstaciones).FindControl("lblCorreoEnviado"), Label).Text = ""
                Else
                    CType(DatosFacturas.Items(ContEstaciones).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreRojo.gif' />"
                End If

                ' A non-empty cell 16 adds red text with a Reactivar link. The link reloads this
                ' page with ReactivarTransaccion=1 and the row's invoice and series, which
                ' Page_Load handles on its first-load path.
                If DatosFacturas.Items(ContEstaciones).Cells(16).Text.Replace("&nbsp;", " ").Trim <> "" Then
                    With DatosFacturas.Items(ContEstaciones).Cells(3)
                        .Text = DatosFacturas.Items(ContEstaciones).Cells(3).Text.Trim & "<br><font color='Red' size='1px'>" & DatosFacturas.Items(ContEstaciones).Cells(16).Text.Trim & " <a href='/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa") & "&ReactivarTransaccion=1&NumFactura=" & DatosFacturas.Items(ContEstaciones).Cells(0).Text & "&NumSerie=" & DatosFacturas.Items(ContEstaciones).Cells(1).Text & "'>Reactivar</a></font> "
                    End With
                End If
            Next

        Catch
            ' Any failure in binding or decorating redirects with the SQL. Finally still closes
            ' this method's connection.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            conexion.Close()
        End Try

        ' Runs after the connection is closed. It adds the same ListItem objects from Combo to
        ' each row's COpcion list, so Combo must be filled before this method is called.
        For ContEstaciones = 0 To DatosFacturas.Items.Count - 1
            Dim ContCombo As Integer
            For ContCombo = 0 To Combo.Items.Count - 1
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Combo.Items(ContCombo))
            Next

            Dim FolioFacturaCombo As String = CType(DatosFacturas.Items(ContEstaciones).FindControl("lblFactura"), Label).Text

            ' The folio label text is passed inside single quotes. The current page index lets the
            ' client code return to the same page.
            CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Attributes("onchange") = "combo(this," _
                & DatosFacturas.Items(ContEstaciones).Cells(0).Text & "," _
                & DatosFacturas.Items(ContEstaciones).Cells(1).Text & "," _
                & DatosFacturas.Items(ContEstaciones).Cells(9).Text & ",1,'" _
                & FolioFacturaCombo & "'," _
                & CNumEmpresa.Text & "," _
                & DatosFacturas.CurrentPageIndex.ToString & "," _
                & CNumCentro.Text & " );"

            'cuando la factura es 0 se consulta signifca que se esta metiendo un query
            'desde consulta de movimientos por aut
            If DatosFacturas.Items(ContEstaciones).Cells(8).Text <> "0" Then

                ' Rows whose cell 8 is not "0" drop the copied options and offer only the
                ' placeholder and Consultar (89).
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Clear()
                Li = New System.Web.UI.WebControls.ListItem("-Elige una Opcion-", -1)
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Li)
                Li = New System.Web.UI.WebControls.ListItem("Consultar", 89)
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Li)

            Else

                ' Other rows add the per-invoice codes 86 and 88, which the Combo query never
                ' adds, and 91 only when cell 10 is "1".
                Li = New System.Web.UI.WebControls.ListItem("Movs de la Factura", 86)
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Li)
                Li = New System.Web.UI.WebControls.ListItem("Desglose de Factura", 88)
                CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Li)

                If DatosFacturas.Items(ContEstaciones).Cells(10).Text = "1" Then
                    Li = New System.Web.UI.WebControls.ListItem("Enviar por Email", 91)
                    CType(DatosFacturas.Items(ContEstaciones).FindControl("COpcion"), DropDownList).Items.Add(Li)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Page_Load has already run for this postback. The new index is stored first so that
    ''' DoDataBind, called with Band True, picks it up.
    ''' </summary>
    Private Sub DatosFacturas_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFacturas.PageIndexChanged
        Session("CurrentPageIndex") = e.NewPageIndex
        DoDataBind(Session("Sql"), True)
    End Sub

    ''' <summary>
    ''' Searches one company, one number range and one series. If any of the four inputs is not
    ''' numeric, it returns without a message and the grid keeps its current contents.
    ''' </summary>
    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click

        Dim Sql As String

        If Not IsNumeric(Request("NumEmpresa")) Or Not IsNumeric(CFacturaInicial.Text) Or Not IsNumeric(CFacturaFinal.Text) Or Not IsNumeric(CNumSerie.SelectedItem.Value) Then
            Exit Sub
        End If

        Sql = "Select 	NumFactura, NumUsuario, NumSerie, Concepto, Fecha_Emision, Monto, Cancelada,  TipoFactura, SerieElectronica, VerificadaCFD, " _
            & "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  '' " _
                & "Else  (Select top 1 Respuesta From TTransaccionesFacturaElectronica " _
                          & "Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'GeneraCFD' " _
                          & "Order by Fecha desc) End, " _
            & "VerificadaCCFD = Case When Cancelada = 1 and " _
                    & "(Select Count(*) From TFacturasElectronicas " _
                     & "Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' " _
                       & "and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " _
            & "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ " _
            & "'-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " _
            & "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica " _
            & "Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'EnviarCFD' Order By Fecha Desc), " _
            & "Adeudo = Monto - MontoPagado, " _
            & "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas " _
            & "Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> '') " _
        & "From TFacturas Where NumEmpresa = " & Request("NumEmpresa") _
        & " and NumFactura Between " & CFacturaInicial.Text _
        & " and " & CFacturaFinal.Text & " and NumSerie = " & CNumSerie.SelectedItem.Value _
        & "Order by Fecha_Real Desc"

        ' Stored so a later first load of the page applies the same range again, though not the
        ' series.
        Session("FacturaInicial") = CFacturaInicial.Text
        Session("FacturaFinal") = CFacturaFinal.Text
        Session("Sql") = Sql

        DatosFacturas.CurrentPageIndex = 0
        ' Band False also resets the stored page index to 0, so paging after a search starts from
        ' the first page.
        DoDataBind(Sql, False)

    End Sub

End Class
