Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class listar_solo_facturas1
    Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms de ASP.NET requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    '''<summary>
    '''Método necesario para admitir el Diseñador. No se puede modificar
    '''el contenido del método con el editor de código.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on every request. It refreshes the validation identifiers and opens one connection that
    ''' all the queries below share. It loads the centre number and the user's permitted options
    ''' into Combo. On first load only, it fills the series list, stores the invoice range in
    ''' Session, builds and binds the listing query, and handles a request to reactivate a
    ''' transaction. The outer Finally closes the shared connection.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            Dim NombreArchivoFacturaElectronica As String
            ' A missing parameter compares equal to "" in VB, so a request without
            ' NombreArchivoFacturaElectronica takes the Else branch and emits no script.
            If Request("NombreArchivoFacturaElectronica") <> "" Then
                ' After trimming, the literal text "%0d" is replaced with a space. Only this local
                ' copy is used for the prefix test and for the message text.
                NombreArchivoFacturaElectronica = Request("NombreArchivoFacturaElectronica").Trim.Replace("%0d", " ")
                ' The "MENSAJE" prefix chooses between opening a message popup and opening the
                ' PDF. Any other value is treated as a file name.
                If Left(NombreArchivoFacturaElectronica, 7) = "MENSAJE" Then
                    lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(NombreArchivoFacturaElectronica) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else
                    ' The PDF path is /FE-PDF/ plus the EnCarpetaFE_PDF folder plus the file name
                    ' read again from the request, not the local copy. Convert.ToString turns a
                    ' missing folder into an empty string. The window features come from
                    ' Session("VentanaFE").
                    lblEjecutar.Text = "<script>window.open('/FE-PDF/" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(Request("EnCarpetaFE_PDF")).Trim) + "/" + System.Web.HttpUtility.JavaScriptStringEncode(Request("NombreArchivoFacturaElectronica").Trim) + "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                End If
            Else
                ' Clears the label so no script is rendered.
                lblEjecutar.Text = ""
            End If
        End If

        Try
            ' Any exception from either Identificador call sends the user to the error page with
            ' err=1100. Response.Redirect ends the response, so the code below does not run.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The stored value is mirrored into the idenvalidar field on the page. The later
            ' options query looks up the user by Session("idenvalidar").
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + System.Web.HttpUtility.UrlEncode(Err.Description))
        End Try

        Try
            ' The session id doubles as the workstation identifier. The centre lookup below reads
            ' it back from Session("adaptador").
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + System.Web.HttpUtility.UrlEncode(Err.Description))
        End Try

        Dim miConexion2 As String
        Dim objCmdUnidades As New SqlClient.SqlCommand
        Dim CommandText As String
        Dim DrUnidades As SqlClient.SqlDataReader
        Dim Conn As SqlClient.SqlConnection

        miConexion2 = Application("Conexion")
        Dim NewItemC As New ListItem

        ' One connection is opened here and attached to objCmdUnidades, and every query in
        ' Page_Load runs on it. CommandText is still unset at this point, so the sql parameter of
        ' the error URL carries nothing.
        Try
            Conn = New SqlClient.SqlConnection(miConexion2)
            Conn.Open()
            objCmdUnidades.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(CommandText))
        End Try

        ' The Finally of this outer Try closes Conn however the steps below end.
        Try
        'Leemos el Centro
        Try
            ' Single quotes are doubled so the identifier can sit inside a SQL string literal.
            ' Only the first row is read. If no row matches, Read returns False and reading the
            ' column throws. The empty Catch swallows that and leaves CNumCentro as it was.
            CommandText = "Select NumCentro From TEstacionesTrabajo Where Identificador = '" + Replace(CStr(Session("adaptador")), "'", "''") + "'"
            objCmdUnidades.CommandText = CommandText
            DrUnidades = objCmdUnidades.ExecuteReader
            DrUnidades.Read()
            CNumCentro.Text = DrUnidades("NumCentro")
        Catch
        Finally
            ' The reader must be closed before the shared command runs its next query, because a
            ' connection allows only one open reader by default.
            If DrUnidades IsNot Nothing Then DrUnidades.Close()
        End Try

        ' Fetches the option codes from 81 to 89 that are granted to the user whose Identificador
        ' equals Session("idenvalidar").
        CommandText = "Select Opcion From TOpcionesAut " & _
                      "Where 	NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = '" + Replace(CStr(Session("idenvalidar")), "'", "''") + "') and " & _
                      "Opcion Between 81 and 89 "

        Try

            objCmdUnidades.CommandText = CommandText
            DrUnidades = objCmdUnidades.ExecuteReader
            ' Combo is rebuilt on every request, postbacks included. It always starts with the
            ' placeholder value -1. DoDataBind copies it as the template for each row's COpcion
            ' list.
            Combo.Items.Clear()
            NewItemC = New ListItem("-Elige una Opcion-", -1)
            Combo.Items.Add(NewItemC)

            While DrUnidades.Read

                ' Each granted code adds its own item, and 81 also adds 90. So with 81 and 89
                ' granted, Combo holds the placeholder, 81, 90 and 89, in the order the query
                ' returns them. Codes 82, 84, 86 and 88 add nothing here. DoDataBind adds 86 and
                ' 88 per row.
                Select Case DrUnidades("Opcion")

                    Case 81

                        NewItemC = New ListItem("Cancelar", 81)
                        Combo.Items.Add(NewItemC)
                        NewItemC = New ListItem("Cancelar Especial", 90)
                        Combo.Items.Add(NewItemC)

                    Case 83

                        NewItemC = New ListItem("ReImprimir", 83)
                        Combo.Items.Add(NewItemC)

                    Case 85

                        NewItemC = New ListItem("Cancelar Pago", 85)
                        Combo.Items.Add(NewItemC)

                    Case 87

                        NewItemC = New ListItem("Aplicar Pago", 87)
                        Combo.Items.Add(NewItemC)

                    Case 89

                        NewItemC = New ListItem("Consultar", 89)
                        Combo.Items.Add(NewItemC)


                End Select
            End While

            ' On any failure while reading, the Catch redirects with the failing SQL URL-encoded
            ' into the error page link.
            DrUnidades.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(CommandText))
        End Try

        If Not Page.IsPostBack Then
            Try
                ' T-SQL Str pads the number to 10 characters by default, so each description is
                ' followed by spaces and then the series counter.
                CommandText = "Select NumSerie, Descripcion = Descripcion+Str(NumFacturaSerie) From TSeriesFact"
                objCmdUnidades.CommandText = CommandText
                DrUnidades = objCmdUnidades.ExecuteReader
                CNumSerie.DataTextField = "Descripcion"
                CNumSerie.DataValueField = "NumSerie"
                CNumSerie.DataSource = DrUnidades
                CNumSerie.DataBind()

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(CommandText))
            Finally
                ' Closed in Finally so that the shared command is free for the reactivation query
                ' further down.
                DrUnidades.Close()
            End Try

            ' Query-string values replace the stored range only when FacturaInicial is given.
            ' NumSerie is replaced only when it is also given, so otherwise the previous session
            ' series is kept.
            If Request("FacturaInicial") <> "" Then
                Session("FacturaInicial") = Request("FacturaInicial")
                Session("FacturaFinal") = Request("FacturaFinal")
                If Request("NumSerie") <> "" Then Session("NumSerie") = Request("NumSerie")
            End If

            ' ErrorFacturaElectronica is empty for verified invoices and otherwise holds the
            ' latest GeneraCFD response. VerificadaCCFD is 1 for a cancelled invoice with no
            ' TFacturasElectronicas row whose three fields are all empty. EnviadoPorCorreo is the
            ' latest EnviarCFD Estado. NumeroSql turns a bad bound into NULL, which matches no
            ' rows. BtnBuscarFactura_Click builds the same columns in a different order, so edits
            ' here must be made there too.
            CommandText = "Select 	NumFactura, NumSerie, Fecha_Emision, NumUsuario, NumEmpresa, Monto, Cancelada,  " & _
                                "Concepto, TipoFactura, SerieElectronica, VerificadaCFD,  " & _
                                "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  " & _
                                                            "'' Else  " & _
                                                            "(Select top 1 Respuesta From TTransaccionesFacturaElectronica Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'GeneraCFD' Order by Fecha desc) End, " & _
                                "VerificadaCCFD = Case When Cancelada = 1 and " & _
                                        "(Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " & _
                                "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " & _
                                "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'EnviarCFD' Order By Fecha Desc), " & _
                                 "Adeudo = Monto - MontoPagado, " & _
                                "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
                                "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _
                                "From TFacturas " & _
                                "Where NumSerie = " & NumeroSql(Session("NumSerie")) & " and NumFactura Between " & NumeroSql(Session("FacturaInicial")) & " and " & NumeroSql(Session("FacturaFinal")) & " " & _
                                "Order by Fecha_Real Desc"
            ' Saved so that paging and reactivation can rebind the same listing without rebuilding
            ' it.
            Session("Sql") = CommandText
            DoDataBind(CommandText, True)

            CFacturaInicial.Text = Session("FacturaInicial")
            CFacturaFinal.Text = Session("FacturaFinal")
            ' If the stored series is not in the list, FindByValue returns Nothing and IndexOf
            ' gives -1, which leaves no item selected.
            CNumSerie.SelectedIndex = CNumSerie.Items.IndexOf(CNumSerie.Items.FindByValue(Session("NumSerie")))
        End If

        'Habrá recibido una petición de ReActivar una transacción?
        If Not Page.IsPostBack And Request("ReactivarTransaccion") = "1" Then
            ' The request strings are converted implicitly to Integer. Only these integers are
            ' written into the SQL below.
            Dim NumFactura As Integer = Request("NumFactura")
            Dim NumSerie As Integer = Request("NumSerie")
            Dim NumTransaccion As Integer
            Dim FE As factFacturas
            Dim Resultado As String
            Dim Respuesta As factFacturas.RespuestaTransaccion
            Dim Directorio As String

            ' Looks for a GeneraCFD transaction of this invoice with TipoComprobante 'I' and
            ' Estado other than 8. Top 1 takes a single match.
            CommandText = "Select top 1 NumTransaccion From TTransaccionesFacturaElectronica " & _
                "Where NumFactura = " & NumFactura.ToString & " and  " & _
                        "NumSerie = " & NumSerie.ToString & " and  " & _
                        "Operacion = 'GeneraCFD' and  " & _
                        "Estado <> 8 and  " & _
                            "TipoComprobante = 'I'"
            ' Allows up to two minutes. The setting stays on the shared command for any later
            ' query in this request.
            objCmdUnidades.CommandTimeout = 2 * 60
            objCmdUnidades.CommandText = CommandText
            DrUnidades = objCmdUnidades.ExecuteReader
            ' When no transaction matches, nothing is reactivated and no message is shown.
            If DrUnidades.Read Then
                NumTransaccion = DrUnidades("NumTransaccion")
                FE = New factFacturas
                Resultado = FE.ReactivarTransaccion(NumTransaccion, Application("Conexion"))
                ' Only a result that starts with "OK" leads to waiting for the response. Any other
                ' result is shown to the user under a fixed heading.
                If Left(Resultado, 2) = "OK" Then
                    ' The wait is given the transaction number, the current time and the page's
                    ' connection string.
                    Respuesta = FE.EsperarRespuesta(NumTransaccion, Now(), miConexion2)
                    If Not (Respuesta.HuboError) Then
                        ' The PDF folder is the four-digit year followed by the two-digit month.
                        ' For example, month 3 becomes "03" after PadLeft.
                        Directorio = Respuesta.FechaFactura.Year.ToString & Respuesta.FechaFactura.Month.ToString.PadLeft(2, "0")

                        If Left(Respuesta.Respuesta, 7) = "MENSAJE" Then
                            lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(Respuesta.Respuesta) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                        Else
                            ' This branch appends ".pdf" to the returned name. The query-string
                            ' branch near the top uses the file name exactly as passed.
                            lblEjecutar.Text = "<script>window.open('/FE-PDF/" & Directorio & "/" & System.Web.HttpUtility.JavaScriptStringEncode(Respuesta.NombreArchivo.Trim) & ".pdf" & "','FacturaElectronica','" & Session("VentanaFE") & "');</script>"
                        End If
                        ' Rebinds the stored listing so the grid shows the row's state after
                        ' reactivation.
                        DoDataBind(Session("Sql"), True)
                    Else
                        lblMensaje.Text = Respuesta.Respuesta
                    End If
                Else
                    lblMensaje.Text = "NO SE PUDO REACTIVAR LA TRANSACCION" & "<br />" & Resultado
                End If
                ' Closes the connection held by the factFacturas instance, which is separate from
                ' Conn.
                FE.objConn.Close()
                FE = Nothing
            End If

        End If


        Finally
            Conn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Returns the value as canonical integer text, or "NULL" when it does not parse as a Long. For
    ''' example, " 0012 " gives "12", "-5" gives "-5", and "abc" or an empty value gives "NULL".
    ''' Only digits and a sign can reach the SQL this way.
    ''' </summary>
    Private Function NumeroSql(ByVal Valor As Object) As String
        Dim Numero As Long
        If Long.TryParse(Convert.ToString(Valor), Numero) Then
            Return Numero.ToString
        End If
        Return "NULL"
    End Function

    ''' <summary>
    ''' Binds the grid to Sql on its own connection and rewrites each rendered row through its cell
    ''' texts. It then fills each row's COpcion list from Combo, so Page_Load must fill Combo and
    ''' CNumCentro before this runs. When Band is False the page index resets to 0.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String, ByVal Band As Boolean)

        Dim miConexion As String

        ' The page index also resets when the stored value is missing or not numeric, as on a
        ' first visit.
        If Not IsNumeric(Session("CurrentPageIndex")) Or Not Band Then
            Session("CurrentPageIndex") = 0
        End If

        DatosFacturas.CurrentPageIndex = Session("CurrentPageIndex")



        miConexion = Application("Conexion")

        Dim NewItemC As ListItem
        Dim NumRows As Integer
        Dim Filas As Integer
        Dim Conn As SqlConnection

        NewItemC = New ListItem

        Try
            Conn = New SqlConnection(miConexion)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(Sql))
        End Try

        Try
            'Obtenemos los Datos de las facturas
            Dim Adook As New SqlDataAdapter(Sql, Conn)
            Dim dts As New DataSet
            Dim DirFE As String

            Adook.Fill(dts, "TFacturas")
            DatosFacturas.DataSource = dts.Tables("TFacturas").DefaultView


            ' If fewer rows now exist than the stored page index needs, DataBind throws. The grid
            ' is then rebound on page 0 and that page is stored.
            Try
                DatosFacturas.DataBind()
            Catch
                'El número de Página fue rebasado, hay datos eliminados que hacen que el numero uq deba ser
                DatosFacturas.CurrentPageIndex = 0
                Session("CurrentPageIndex") = 0
                DatosFacturas.DataBind()
            End Try


            ' Runs only over the rows of the current page. Empty bound values render as "&nbsp;",
            ' which is why the tests below check for that text.
            For NumRows = 0 To DatosFacturas.Items.Count - 1

                ' Cell 7 is replaced by a small table. Its RM link passes the centre number and
                ' the texts of cells 1, 0 and 11 to VerReporteFactura.
                DatosFacturas.Items(NumRows).Cells(7).Text = "<table class='TablaAngosta'><tr><td>" & "<a href='#' onclick='VerReporteFactura(" & CNumCentro.Text & ", " & DatosFacturas.Items(NumRows).Cells(1).Text & ", " & DatosFacturas.Items(NumRows).Cells(0).Text & ", " & DatosFacturas.Items(NumRows).Cells(11).Text & ")'>" & "RM" & "</a></td>"

                ' A PDF link is added only when cell 15 holds a file name and cell 9 is "0". The
                ' code treats cell 9 as the cancelled flag.
                If DatosFacturas.Items(NumRows).Cells(15).Text.Trim <> "" And DatosFacturas.Items(NumRows).Cells(15).Text.Trim <> "&nbsp;" And DatosFacturas.Items(NumRows).Cells(9).Text = "0" Then
                    Dim FechaFE As Date
                    ' Cell 19 text is converted to a Date implicitly, using the current culture.
                    ' The folder is then built as year plus two-digit month, as in Page_Load.
                    FechaFE = DatosFacturas.Items(NumRows).Cells(19).Text

                    DirFE = FechaFE.Year.ToString & FechaFE.Month.ToString.PadLeft(2, "0")
                    DatosFacturas.Items(NumRows).Cells(7).Text = DatosFacturas.Items(NumRows).Cells(7).Text & "<td>-</td><td><a href='#' onclick='VerFactura(" & """" & DatosFacturas.Items(NumRows).Cells(15).Text.Trim & """" & "," & """" & DirFE & """" & ");'>" & "PDF" & "</a></td>"
                End If
                ' Closes the table opened above, whether or not the PDF cell was added.
                DatosFacturas.Items(NumRows).Cells(7).Text = DatosFacturas.Items(NumRows).Cells(7).Text & "</tr></table>"

                If DatosFacturas.Items(NumRows).Cells(9).Text <> "0" Then
                    'La factura está cancelada

                    DatosFacturas.Items(NumRows).BackColor = System.Drawing.Color.Red
                    DatosFacturas.Items(NumRows).ForeColor = System.Drawing.Color.White
                End If

                ' Compares the rendered text, so any amount that does not render exactly as
                ' "$0.00" is shown in red.
                If DatosFacturas.Items(NumRows).Cells(5).Text <> "$0.00" Then
                    DatosFacturas.Items(NumRows).Cells(5).ForeColor = System.Drawing.Color.Red
                End If

                ' Later tests override earlier ones: the base is LightSteelBlue, then Pink, then
                ' Purple, then Red. For example, cell 13 "0" with cell 14 "1" passes through Pink
                ' and Purple and ends Red.
                If DatosFacturas.Items(NumRows).Cells(12).Text = "1" Then
                    'Es factura normal, mostramos los colores

                    DatosFacturas.Items(NumRows).Cells(2).BackColor = System.Drawing.Color.LightSteelBlue
                    'Es necesario verificarla
                    If DatosFacturas.Items(NumRows).Cells(13).Text <> "1" Then
                        DatosFacturas.Items(NumRows).Cells(2).BackColor = System.Drawing.Color.Pink
                    End If
                    'Se tiene que ReCancelar
                    If DatosFacturas.Items(NumRows).Cells(14).Text = "1" Then
                        DatosFacturas.Items(NumRows).Cells(2).BackColor = System.Drawing.Color.Purple
                    End If

                    If DatosFacturas.Items(NumRows).Cells(13).Text <> "1" And DatosFacturas.Items(NumRows).Cells(14).Text = "1" Then
                        DatosFacturas.Items(NumRows).Cells(2).BackColor = System.Drawing.Color.Red
                    End If

                End If

                ' An EnviadoPorCorreo of "2" shows the green envelope and an empty value shows
                ' nothing. Any other value shows the red envelope.
                If DatosFacturas.Items(NumRows).Cells(16).Text = "2" Then
                    DirectCast(DatosFacturas.Items(NumRows).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreVerde.gif' />"
                Else
                    If DatosFacturas.Items(NumRows).Cells(16).Text.Trim = "&nbsp;" Then
                        DirectCast(DatosFacturas.Items(NumRows).FindControl("lblCorreoEnviado"), Label).Text = ""
                    Else
                        DirectCast(DatosFacturas.Items(NumRows).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreRojo.gif' />"
                    End If
                End If

                ' The error text is appended under cell 4 with a Reactivar link. The link passes
                ' cells 0 and 1 as NumFactura and NumSerie, and Page_Load handles them on the
                ' resulting non-postback request.
                If DatosFacturas.Items(NumRows).Cells(18).Text.Replace("&nbsp;", " ").Trim <> "" Then
                    'Hubo un error en Factura Electrónica
                    DatosFacturas.Items(NumRows).Cells(4).Text = DatosFacturas.Items(NumRows).Cells(4).Text.Trim & "<br><font color='Red' size='1px'>" & DatosFacturas.Items(NumRows).Cells(18).Text.Trim & " <a href='/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?ReactivarTransaccion=1&NumFactura=" & DatosFacturas.Items(NumRows).Cells(0).Text & "&NumSerie=" & DatosFacturas.Items(NumRows).Cells(1).Text & "'>Reactivar</a></font> "
                End If

            Next


        Catch
            ' Conn is closed in Finally even after the redirect.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(Sql))
        Finally
            Conn.Close()

        End Try

        'Los agregamos a la opoción
        For NumRows = 0 To DatosFacturas.Items.Count - 1

            ' Every row starts with the user's permitted options, in Combo's order.
            For Filas = 0 To Combo.Items.Count - 1
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(Combo.Items(Filas))
            Next

            Dim Folio As String

            Folio = DirectCast(DatosFacturas.Items(NumRows).FindControl("lblFactura"), Label).Text
            ' The client combo() handler receives cells 0, 1 and 10, the constant 2, the
            ' lblFactura text in single quotes, cell 11, the current page index and the centre
            ' number.
            DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Attributes("onchange") = "combo(this," & DatosFacturas.Items(NumRows).Cells(0).Text & "," & DatosFacturas.Items(NumRows).Cells(1).Text & "," & DatosFacturas.Items(NumRows).Cells(10).Text & ",2,'" & Folio & "'," & DatosFacturas.Items(NumRows).Cells(11).Text & "," & DatosFacturas.CurrentPageIndex.ToString & "," & CNumCentro.Text & " );"

            ' For rows whose cell 9 is not "0", the permitted options are replaced by the
            ' placeholder and Consultar (89), whether or not 89 was granted.
            If DatosFacturas.Items(NumRows).Cells(9).Text <> "0" Then
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Clear()
                NewItemC = New ListItem("-Elige una Opcion-", -1)
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(NewItemC)

                NewItemC = New ListItem("Consultar", 89)
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(NewItemC)
            Else

                ' Rows whose cell 9 is "0" also get codes 86 and 88, appended after the permitted
                ' options. Code 91 is added only when cell 12 is "1".
                NewItemC = New ListItem("Movs de la Factura", 86)
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(NewItemC)

                NewItemC = New ListItem("Desglose de Factura", 88)
                DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(NewItemC)

                If DatosFacturas.Items(NumRows).Cells(12).Text = "1" Then
                    NewItemC = New ListItem("Enviar por Email", 91)
                    DirectCast(DatosFacturas.Items(NumRows).FindControl("COpcion"), DropDownList).Items.Add(NewItemC)
                End If
            End If


        Next


    End Sub

    ''' <summary>
    ''' Stores the new page and rebinds the query saved in Session("Sql").
    ''' </summary>
    Private Sub DatosFacturas_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFacturas.PageIndexChanged
        Session("CurrentPageIndex") = e.NewPageIndex
        DoDataBind(Session("Sql"), True)
    End Sub

    Private Sub DatosFacturas_DeleteCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFacturas.DeleteCommand
        ' This is a string comparison. For example, "5" and "10" are greater than "0", while ""
        ' and "-1" are not.
        If e.Item.Cells(0).Text > "0" Then

            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & e.Item.Cells(11).Text)
        End If
    End Sub

    ''' <summary>
    ''' Saves the search fields into Session, where Page_Load also reads them. Non-numeric bounds
    ''' become NULL through NumeroSql, so the search returns no rows.
    ''' </summary>
    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click
        Session("FacturaInicial") = CFacturaInicial.Text
        Session("FacturaFinal") = CFacturaFinal.Text
        Session("NumSerie") = CNumSerie.SelectedItem.Value

        Dim Sql As String

        Sql = "Select 	NumFactura, NumSerie, NumUsuario, NumEmpresa, Fecha_Emision, Concepto, Monto, Cancelada,  " & _
                       "TipoFactura, SerieElectronica, VerificadaCFD,  " & _
                       "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  " & _
                                                   "'' Else  " & _
                                                   "(Select top 1 Respuesta From TTransaccionesFacturaElectronica Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'GeneraCFD' Order by Fecha desc) End, " & _
                       "VerificadaCCFD = Case When Cancelada = 1 and " & _
                               "(Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " & _
                       "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " & _
                       "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica Where NumFactura = TFacturas.NumFactura and NumSerie = TFacturas.NumSerie and Operacion = 'EnviarCFD' Order By Fecha Desc), " & _
                        "Adeudo = Monto - MontoPagado, " & _
                       "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
                       "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _
                       "From TFacturas " & _
                       "Where NumSerie = " & NumeroSql(Session("NumSerie")) & " and NumFactura Between " & NumeroSql(Session("FacturaInicial")) & " and " & NumeroSql(Session("FacturaFinal")) & " " & _
                       "Order by Fecha_Real Desc"

        ' Saved so that paging keeps this search.
        Session("Sql") = Sql
        DoDataBind(Sql, True)
    End Sub
End Class
