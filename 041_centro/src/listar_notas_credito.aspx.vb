Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class facturacion_mantenimiento_facturas_listar_notas_credito
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request. It first handles the e-invoice popup parameters, then refreshes the
    ''' identifiers, opens one connection shared through Comando, and loads the workstation number
    ''' and the user's authorized options. On the first load it also fills the series list, resolves
    ''' the credit-note range, builds and binds the grid query, and optionally reactivates a
    ''' transaction. The connection is closed at the end.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim Conexion As SqlConnection
        Dim Comando As SqlCommand
        Dim Lector As SqlDataReader

        Dim Sql As String
        Dim ConectionString As String

        Dim Li As ListItem

        ' The labels are emptied at the start of each request, so a script or message set by an
        ' earlier request is not written out again on a postback.
        lblEjecutar.Text = ""
        lblMensaje.Text = ""

        If Not Page.IsPostBack Then
            ' Request returns Nothing when the parameter is absent, and VB treats Nothing as equal
            ' to "", so a missing parameter skips both popup branches.
            If Request("NombreArchivoFacturaElectronica") <> "" Then

                Dim vNombreArchivo As String

                ' This trimmed copy, with "%0d" turned into spaces, is used only by the MENSAJE
                ' branch; the PDF branch below reads the raw request value again.
                vNombreArchivo = Request("NombreArchivoFacturaElectronica").Trim.Replace("%0d", " ")

                ' The test runs on the untrimmed request value. A value that begins with MENSAJE
                ' is shown as text in a message popup; any other value is treated as a file name
                ' under /FE-PDF/ inside the folder given by CarpetaEnFE_PDF.
                If Left(Request("NombreArchivoFacturaElectronica"), 7) = "MENSAJE" Then
                    lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(vNombreArchivo) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else
                    ' JavaScriptStringEncode escapes the folder and file name so they fit inside
                    ' the quoted JavaScript string. The window features string comes from
                    ' Session("VentanaFE").
                    lblEjecutar.Text = "<script>window.open('/FE-PDF/" + System.Web.HttpUtility.JavaScriptStringEncode(Request("CarpetaEnFE_PDF")) + "/" + System.Web.HttpUtility.JavaScriptStringEncode(Request("NombreArchivoFacturaElectronica").Trim) + "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                End If

            Else
                lblEjecutar.Text = ""
            End If


        End If


        Try
            ' Any exception while refreshing the identifiers sends the user to the configured
            ' error page with err=1100. The error description is passed through
            ' centro.Codificar.QuitarCambioDeLinea first.
            Session("CadenaLID") = centro.Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = centro.Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' The session ID doubles as the workstation Identificador that the TEstacionesTrabajo
            ' lookup filters on.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Conexion = Nothing
        Comando = New SqlCommand
        Lector = Nothing

        ConectionString = Application("Conexion")
        Sql = ""
        Li = New ListItem

        Try

            'Crear la conexion a la Base de Datos 
            Conexion = New SqlConnection(ConectionString)

            'Abre la conexion y la asigna al Objeto "Comando"
            Conexion.Open()

            Comando.Connection = Conexion
        Catch
            ' Response.Redirect with its default arguments ends the response, so nothing after
            ' this runs when the connection cannot be opened.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        ' When no workstation row matches, Read returns False and reading NumEs throws. The Catch
        ' closes the reader, because the shared command cannot run the next query while a reader
        ' is open on the connection, and CNumEs keeps its earlier text.
        Try
            'Carga el Nombre de  Clave por Default
            Sql = "Select NumEs From TEstacionesTrabajo Where Identificador = '" + Session("adaptador") + "'"
            Comando.CommandText = Sql
            Lector = Comando.ExecuteReader
            Lector.Read()
            CNumEs.Text = Lector("NumEs")
            Lector.Close()
        Catch
            If Lector IsNot Nothing AndAlso Not Lector.IsClosed Then Lector.Close()
        End Try

        ' Selects the authorized options numbered 81 through 89, plus 154, for the user whose
        ' Identificador matches Session("idenvalidar").
        Sql = "Select Opcion, NumUsuario From TOpcionesAut " &
              "Where 	NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = '" + Session("idenvalidar") + "') and " &
              "(Opcion Between 81 and 89 or Opcion = 154)"

        Try
            Comando.CommandText = Sql
            Lector = Comando.ExecuteReader
            ' Combo is rebuilt on each request and always starts with the placeholder of value -1.
            ' DoDataBind copies it into every row, and its Insert at position 1 depends on this
            ' placeholder coming first.
            Combo.Items.Clear()
            Li = New ListItem("-Elige una Opcion-", -1)
            Combo.Items.Add(Li)

            While Lector.Read
                ' Every returned row belongs to the same user, so CNumUsuario ends with that
                ' user's number. If no rows come back, it keeps its previous text. The Cancelar
                ' rule in DoDataBind compares against this value.
                CNumUsuario.Text = Lector("NumUsuario").ToString
                Select Case CInt(Lector("Opcion"))
                    'como es nota de credito no necesitamos estas condiciones
                    'pues los estados son solo al guardar
                    Case 81

                    Case 82

                    Case 83

                    Case 84

                    Case 85
                    Case 87
                    Case 89
                    Case 154
                End Select
            End While
            Lector.Close()

        Catch
            ' Unlike the workstation lookup, a failure here redirects to the error page, passing
            ' the failing SQL along with the description.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        If Not Page.IsPostBack Then

            '------------ CARGAR LISTA DE LAS SERIES DE LAS NOTAS DE CREDITO --------------------
            Try
                ' T-SQL Str right-justifies the number in ten characters by default. A series 'NC'
                ' with number 57 is therefore listed as NC followed by eight spaces and 57.
                Sql = "Select NumSerieNC, Descripcion = SerieBF+Str(NumNCSerie) From TSeriesNC"

                Comando.CommandText = Sql
                Lector = Comando.ExecuteReader
                CNumSerieNC.DataTextField = "Descripcion"
                CNumSerieNC.DataValueField = "NumSerieNC"
                CNumSerieNC.DataSource = Lector
                CNumSerieNC.DataBind()
            Catch
            Finally
                ' The reader is closed in Finally, so the shared connection is free for the range
                ' lookup even if binding the list fails.
                Lector.Close()
            End Try

            '------------ SI NO SE INGRESARON LOS LIMITES DE LAS NOTAS DE CREDITO ---------------
            If Request("NotaCreditoInicial") <> "" Then
                'SE CARGA EL RANGO DEFINIDO DE LAS NOTAS DE CREDITO 
                Session("NotaCreditoInicial") = Request("NotaCreditoInicial")
                ' A range passed in the query string replaces the session range, and the grid
                ' query below reads the range and series from session.
                Session("NotaCreditoFinal") = Request("NotaCreditoFinal")
                Session("NumSerieNC") = Request("NumSerieNC")
            Else

                '------------ CARGAR EL RANGO PREDETERMINADO DE NOTAS DE CREDITO -------------------
                Session("NumSerieNC") = CNumSerieNC.SelectedItem.Value.ToString
                ' With no range in the request, the first series of the freshly bound list
                ' supplies NumNCSerie.
                Try
                    Sql = "Select NumNCSerie From TSeriesNC Where NumSerieNC = " & Session("NumSerieNC").ToString
                    Comando.CommandText = Sql
                    Lector = Comando.ExecuteReader
                    Lector.Read()
                    If Session("NotaCreditoInicial") = "" Then
                        ' The default range is applied only when the session holds no range yet,
                        ' so a range from an earlier search is kept. With NumNCSerie = 120, the
                        ' range is 109 to 119, the eleven numbers just below it.
                        Session("NotaCreditoInicial") = (Lector("NumNCSerie") - 11).ToString
                        Session("NotaCreditoFinal") = (Lector("NumNCSerie") - 1).ToString
                    End If
                Catch
                Finally
                    ' The reader is closed even when the read fails, for example when the series
                    ' has no row, which leaves the session range unchanged.
                    Lector.Close()
                End Try
            End If

            '------------ DEFINICION DEL SELECT DE LA PAGINA --------------------------     
            Sql = "Select " & _
                  "	NumNotaCredito, NumSerieNC, NumUsuario, NumEmpresa, Monto, Fecha_Emision, " & _
                  "Cancelada, Concepto,  TipoFactura=0, SerieElectronica=1, VerificadaCFD, " & _
                  "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  '' " & _
                  "Else (Select top 1 Respuesta From TTransaccionesFacturaElectronica Where	NumFactura = TNotasCredito.NumNotaCredito and NumSerie = TNotasCredito.NumSerieNC and Operacion = 'GeneraCFD' Order by Fecha desc) End, " & _
                  "VerificadaCCFD =		Case When Cancelada = 1 and (Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TNotasCredito.NumNotaCreditoE and SerieE = TNotasCredito.SerieE) = 0 then 1 Else 0 End, " & _
                  "Factura=(Select LTrim(Rtrim(SerieBF))+LTrim(RTrim(Str(TNotasCredito.NumNotaCredito))) From TSeriesNC Where NumSerieNC = TNotasCredito.NumSerieNC)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(TNotasCredito.NumNotaCreditoE))), " & _
                  "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica Where NumFactura = TNotasCredito.NumNotaCredito and NumSerie = TNotasCredito.NumSerieNC and Operacion = 'EnviarCFD' Order By Fecha Desc), " & _
                  "Adeudo = Monto - Monto, " & _
                  "FacturaPadre = (Select LTrim(Rtrim(SerieBF)) From TSeriesFact Where NumSerie = TNotasCredito.NumSeriePadre)+LTrim(RTrim(Str(NumFacturaPadre))), " & _
                  "FacturaAplicada = (Select LTrim(Rtrim(SerieBF)) From TSeriesFact Where NumSerie = TNotasCredito.NumSerieAplicada)+LTrim(RTrim(Str(NumFacturaAplicada))), " & _
                  "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TNotasCredito.NumNotaCreditoE and SerieE = TNotasCredito.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
                  "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TNotasCredito.NumEmpresa) " & _
                  "From TNotasCredito " & _
                  "Where NumSerieNC = " + ValorNumerico(Session("NumSerieNC")) + "  " & _
                  " and NumNotaCredito Between " + ValorNumerico(Session("NotaCreditoInicial")) + " and " + ValorNumerico(Session("NotaCreditoFinal")) & _
                  " Order by Fecha_Real Desc"

            ' The query returns fixed TipoFactura 0, SerieElectronica 1 and an Adeudo that is
            ' always zero. ErrorFacturaElectronica holds the latest GeneraCFD response only while
            ' VerificadaCFD is not 1. VerificadaCCFD is 1 for a cancelled note with no blank
            ' electronic record. The query is kept in session so that paging, search and
            ' reactivation rebind the same result set. ValorNumerico turns each session value into
            ' a plain number.
            Session("Sql") = Sql
            ' Passing True keeps the page index stored in session instead of resetting it to the
            ' first page.
            DoDataBind(Sql, True)

            'carga los rangos de las facturas encontradas
            CNotaCreditoInicial.Text = Session("NotaCreditoInicial")
            ' The text boxes show the range that was actually queried, whether it came from the
            ' request, from session or from the series default.
            CNotaCreditoFinal.Text = Session("NotaCreditoFinal")

            ' Seleccion la serie de facturas
            CNumSerieNC.SelectedIndex = CNumSerieNC.Items.IndexOf(CNumSerieNC.Items.FindByValue(Session("NumSerieNC")))
        End If

        ' This branch is reached through the Reactivar link built in DoDataBind, which passes
        ' NumNotaCredito and NumSerieNC back to this page. Both are assigned to Integer variables
        ' before being placed in the SQL.
        If Not Page.IsPostBack AndAlso Request("ReactivarTransaccion") = "1" Then
            Dim NumFactura As Integer
            Dim NumSerie As Integer
            Dim NumTransaccion As Integer
            NumFactura = Request("NumNotaCredito")
            ' The reactivation query looks for a GeneraCFD transaction of this note and series
            ' whose Estado is not 8 and whose TipoComprobante is 'E'.
            NumSerie = Request("NumSerieNC")

            'Traer el numero de transaccion activo
            Sql = "Select top 1 NumTransaccion From TTransaccionesFacturaElectronica " & _
                    "Where NumFactura = " & NumFactura.ToString & " and " & _
                    " NumSerie = " & NumSerie.ToString & " and " & _
                    " Operacion = 'GeneraCFD' and " & _
                    " Estado <> 8 and " & _
                    " TipoComprobante = 'E'"

            Comando.CommandText = Sql
            Lector = Comando.ExecuteReader

            ' When no such transaction exists, nothing is reported and the page shows only the
            ' grid.
            If Lector.Read Then

                NumTransaccion = Lector("NumTransaccion")

                Dim vfacturas As New factFacturas

                Dim respuesta As String

                respuesta = vfacturas.ReactivarTransaccion(NumTransaccion, Application("Conexion"))

                ' A reply from ReactivarTransaccion that starts with "OK" counts as accepted. Only
                ' then does the page wait for the transaction's result through EsperarRespuesta,
                ' starting from the current time.
                If Left(respuesta, 2) = "OK" Then
                    Dim objRespuesta As factFacturas.RespuestaTransaccion
                    objRespuesta = vfacturas.EsperarRespuesta(NumTransaccion, Now, ConectionString)

                    If objRespuesta.HuboError = False Then
                        Dim rutaarchivo As String
                        ' The PDF folder is the invoice year followed by its two-digit month. A
                        ' FechaFactura in month 7 gives the year followed by 07.
                        rutaarchivo = objRespuesta.FechaFactura.Year.ToString & objRespuesta.FechaFactura.Month.ToString.PadLeft(2, "0")

                        If Left(objRespuesta.Respuesta, 7) = "MENSAJE" Then
                            lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(objRespuesta.Respuesta) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                        Else
                            lblEjecutar.Text = "<script>window.open('/FE-PDF/" + rutaarchivo + "/" + System.Web.HttpUtility.JavaScriptStringEncode(objRespuesta.NombreArchivo.Trim) + ".pdf','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                        End If

                        ' The grid is rebound from the stored query so the row shows the state
                        ' left by the reactivation.
                        DoDataBind(Session("Sql"), True)
                    Else
                        lblMensaje.Text = objRespuesta.Respuesta
                    End If
                Else
                    lblMensaje.Text = "NO SE PUDO REACTIVAR LA TRANSACCION<br />" & respuesta
                End If

                ' The factFacturas instance carries its own connection in objConn, and that
                ' connection is closed here, separate from Conexion.
                vfacturas.objConn.Close()
                vfacturas = Nothing
            End If
        End If

        ' Closing the shared connection also ends any reader still open on it, such as the one
        ' from the reactivation lookup.
        Conexion.Close()
        Conexion = Nothing

    End Sub

    ''' <summary>
    ''' Val reads only the leading numeric part of the text. "12abc" gives 12, "" gives 0 and
    ''' "1,000" gives 1. InvariantCulture keeps a decimal point in the SQL text, so 2.5 is written
    ''' as 2.5 under any server culture.
    ''' </summary>
    Private Function ValorNumerico(ByVal Valor As Object) As String
        Return Val(Valor).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Binds the grid to the given SQL on its own connection, then reworks each visible row by cell
    ''' position. It recolors cells, adds the PDF and Reactivar links, and fills each row's action
    ''' list. When Band is False, or the stored page index is not numeric, the grid goes back to
    ''' page 0.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String, ByVal Band As Boolean)
        '================PONE EL INDICE DE PAGINAS Y CALCULA EL VALOR DEL CONTADOR ===================

        If Not IsNumeric(Session("CurrentPageIndex")) Or Not Band Then Session("CurrentPageIndex") = 0

        ' An index that the grid rejects is not fatal; its message is only kept in Session("X").
        Try
            DatosNotasCredito.CurrentPageIndex = Session("CurrentPageIndex")
        Catch ex As Exception
            Session("X") = ex.Message
        End Try

        Dim Conexion As SqlConnection = Nothing
        Dim AdaptadorDatos As SqlDataAdapter = Nothing

        Dim ConectionString As String = Application("Conexion")

        Dim Dat As DataSet
        Dim I, J As Integer
        Dim Li As ListItem

        Li = New ListItem

        'Busca los Datos de la Clave en la Base de Datos 
        Try
            'Crea la conexion a la base de datos 
            Conexion = New SqlConnection(ConectionString)

            'Abre la conexion con la base de datos 
            Conexion.Open()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Carga los datos a la tabla
        Try
            AdaptadorDatos = New SqlDataAdapter(Sql, Conexion)
            Dat = New DataSet
            'Rellena El DataSet 
            AdaptadorDatos.Fill(Dat, "TFacturas")
            DatosNotasCredito.DataSource = Dat.Tables("TFacturas").DefaultView
            Try
                ' With paging on, the DataGrid throws when CurrentPageIndex is past the last page,
                ' for example after a search that returns fewer rows. The retry falls back to page
                ' 0 and stores that page in session.
                DatosNotasCredito.DataBind()
            Catch
                DatosNotasCredito.CurrentPageIndex = 0
                Session("CurrentPageIndex") = 0
                DatosNotasCredito.DataBind()
            End Try
            Dim Fecha As String

            For I = 0 To DatosNotasCredito.Items.Count - 1
                ' Cell 7 is rebuilt as a small table. A PDF link is added only when cell 15 holds
                ' a name, meaning neither empty nor the &nbsp; the grid renders for empty values,
                ' and cell 9 is "0". The folder passed to VerFactura is built from the date in
                ' cell 19 as year plus two-digit month.
                DatosNotasCredito.Items(I).Cells(7).Text = "<table class='TablaAngosta'><tr>"

                '=== VER FACTURA ELECTRONICA
                If DatosNotasCredito.Items(I).Cells(15).Text.Trim <> "" And DatosNotasCredito.Items(I).Cells(15).Text.Trim <> "&nbsp;" And DatosNotasCredito.Items(I).Cells(9).Text = "0" Then
                    Fecha = CDate(DatosNotasCredito.Items(I).Cells(19).Text).Year.ToString & CDate(DatosNotasCredito.Items(I).Cells(19).Text).Month.ToString.PadLeft(2, "0")
                    DatosNotasCredito.Items(I).Cells(7).Text = DatosNotasCredito.Items(I).Cells(7).Text & "<td><a href='#' onclick='VerFactura(""" & DatosNotasCredito.Items(I).Cells(15).Text.Trim & """, """ & Fecha & """);'>PDF</a></td>"
                End If
                DatosNotasCredito.Items(I).Cells(7).Text = DatosNotasCredito.Items(I).Cells(7).Text & "</tr></table>"

                If DatosNotasCredito.Items(I).Cells(9).Text <> "0" Then
                    DatosNotasCredito.Items(I).BackColor = System.Drawing.Color.Red
                    DatosNotasCredito.Items(I).ForeColor = System.Drawing.Color.White
                End If


                ' The comparison is made against the formatted text, so it depends on the column
                ' rendering a zero amount exactly as $0.00.
                If DatosNotasCredito.Items(I).Cells(5).Text <> "$0.00" Then

                    DatosNotasCredito.Items(I).Cells(5).ForeColor = System.Drawing.Color.Red     'Adeudo
                End If


                '===================================================================================
                If DatosNotasCredito.Items(I).Cells(12).Text = "1" Then '' Serie Electronica = 1
                    ' The later checks override the earlier ones. Cell 13 not "1" together with
                    ' cell 14 "1" gives red. Cell 14 "1" alone gives purple. Cell 13 not "1" alone
                    ' gives pink. Otherwise the cell stays LightSteelBlue.
                    DatosNotasCredito.Items(I).Cells(2).BackColor = System.Drawing.Color.LightSteelBlue

                    If DatosNotasCredito.Items(I).Cells(13).Text <> "1" Then '' Verificada CFD = 1 
                        DatosNotasCredito.Items(I).Cells(2).BackColor = System.Drawing.Color.Pink
                    End If

                    If DatosNotasCredito.Items(I).Cells(14).Text = "1" Then '' Verificada CCFD = 1 
                        DatosNotasCredito.Items(I).Cells(2).BackColor = System.Drawing.Color.Purple
                    End If

                    If DatosNotasCredito.Items(I).Cells(13).Text <> "1" And DatosNotasCredito.Items(I).Cells(14).Text = "1" Then

                        DatosNotasCredito.Items(I).Cells(2).BackColor = System.Drawing.Color.Red
                    End If
                End If

                '---------- Facturacion Electronica -------------
                If DatosNotasCredito.Items(I).Cells(16).Text = "2" Then
                    ' Cell 16 equal to "2" shows a green envelope, and &nbsp;, meaning no value,
                    ' shows nothing. Any other state shows a red envelope.
                    CType(DatosNotasCredito.Items(I).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreVerde.gif' />"
                ElseIf DatosNotasCredito.Items(I).Cells(16).Text.Trim = "&nbsp;" Then
                    CType(DatosNotasCredito.Items(I).FindControl("lblCorreoEnviado"), Label).Text = ""
                Else
                    CType(DatosNotasCredito.Items(I).FindControl("lblCorreoEnviado"), Label).Text = "<img src='/centro/design/SobreRojo.gif' />"
                End If

                ' Replacing &nbsp; before trimming treats an empty cell the same as blank text. A
                ' non-empty cell 18 is appended in red under cell 4, with a Reactivar link built
                ' from cells 0 and 1 that Page_Load handles.
                If DatosNotasCredito.Items(I).Cells(18).Text.Replace("&nbsp;", " ").Trim <> "" Then
                    DatosNotasCredito.Items(I).Cells(4).Text = DatosNotasCredito.Items(I).Cells(4).Text.Trim & "<br><font color='Red' size='1px'>" & DatosNotasCredito.Items(I).Cells(18).Text.Trim & " <a href='/centro/facturacion/mantenimiento_facturas/listar_notas_credito.aspx?ReactivarTransaccion=1&NumNotaCredito=" & DatosNotasCredito.Items(I).Cells(0).Text & "&NumSerieNC=" & DatosNotasCredito.Items(I).Cells(1).Text & "'>Reactivar</a></font> "
                End If


            Next
        Catch
            ' The Finally block still closes the connection when a binding error redirects to the
            ' error page.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Conexion.Close()
            Conexion = Nothing
        End Try

        '--------- FIN DE LA OBTENCION DE DATOS --------------       

        'Agrega las Opciones al Combo
        Dim FolioFacturaCombo As String

        ' The row's list gets each Combo entry in order. Option 154 is inserted at position 1,
        ' which exists because the placeholder from Combo is always added first, so 154 sits right
        ' after the placeholder.
        For I = 0 To DatosNotasCredito.Items.Count - 1
            For J = 0 To Combo.Items.Count - 1
                If Combo.Items.Item(J).Value = 154 Then
                    CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Insert(1, Combo.Items(J))
                Else
                    CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Add(Combo.Items(J))
                End If
            Next

            'Para Buscar la Serie+"-"+NumFactura

            FolioFacturaCombo = CType(DatosNotasCredito.Items(I).FindControl("lblFactura"), Label).Text

            'Asigna los valores que seran enviados por la funcion "direccionar"

            CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Attributes("onchange") = "combo(this," & _
            DatosNotasCredito.Items(I).Cells(0).Text & "," & DatosNotasCredito.Items(I).Cells(1).Text & "," & _
            DatosNotasCredito.Items(I).Cells(10).Text & ",2,'" & FolioFacturaCombo & "'," & _
            DatosNotasCredito.Items(I).Cells(11).Text & "," & _
            DatosNotasCredito.CurrentPageIndex.ToString & "," & _
            CNumEs.Text & " );"
            '---REMOVER OPCIONES EN EL COMBO-------
            Select Case DatosNotasCredito.Items(I).Cells(10).Text '' Dato Opcion
                ' FindByValue returns Nothing for an option the row does not have, so IndexOf
                ' gives -1 and RemoveAt throws. Each removal has its own empty Catch so that one
                ' missing option does not stop the others.
                Case "0", "3", "5", "7"
                    Try
                        CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.RemoveAt(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.IndexOf(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.FindByValue(90)))
                    Catch ex As Exception

                    End Try
                    Try
                        CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.RemoveAt(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.IndexOf(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.FindByValue(85)))
                    Catch ex As Exception

                    End Try
                    Try
                        CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.RemoveAt(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.IndexOf(CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.FindByValue(87)))
                    Catch ex As Exception

                    End Try
                Case "1", "2", "4", "6", "8", "9"
                    If DatosNotasCredito.Items(I).Cells(5).Text = "$0.00" Then
                    ElseIf DatosNotasCredito.Items(I).Cells(5).Text <> DatosNotasCredito.Items(I).Cells(6).Text Then
                    End If

            End Select

            ' The row's list is replaced entirely, so none of the options copied from Combo
            ' remain.
            If DatosNotasCredito.Items(I).Cells(9).Text <> "0" Then
                CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Clear()
                Li = New ListItem("-Elige una Opcion-", -1)
                CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Add(Li)
                Li = New ListItem("Consultar", 89)
                CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Add(Li)
            Else

                'Puede Cancelar todas las notas, o si solo las propias, la del usuario
                If CCancelarFacturasTodas.Text.Trim = "1" Or (CCancelarFacturasTodas.Text.Trim = "0" And CCancelarFacturasPropias.Text.Trim = "1") Then
                    ' Cancelar (81) is offered to every row when CCancelarFacturasTodas is "1".
                    ' When that flag is "0" and CCancelarFacturasPropias is "1", it is offered
                    ' only on rows whose cell 17 matches CNumUsuario. Any other flag combination
                    ' offers no Cancelar.
                    If CCancelarFacturasTodas.Text.Trim = "1" Or DatosNotasCredito.Items(I).Cells(17).Text.Trim = CNumUsuario.Text.Trim Then
                        Li = New ListItem("Cancelar", 81)
                        CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Add(Li)
                    End If
                End If

                ' The Enviar por Email option (91) is offered only on rows that are not cancelled
                ' and whose cell 12 is "1".
                If DatosNotasCredito.Items(I).Cells(12).Text = "1" Then
                    Li = New ListItem("Enviar por Email", 91)
                    CType(DatosNotasCredito.Items(I).FindControl("COpcion"), DropDownList).Items.Add(Li)
                End If
            End If

        Next

    End Sub

    Private Sub DatosNotasCredito_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosNotasCredito.PageIndexChanged
        ' The new page index is stored before rebinding, and passing True keeps it instead of
        ' resetting it to 0.
        Session("CurrentPageIndex") = e.NewPageIndex
        DoDataBind(Session("Sql"), True)
    End Sub

    Private Sub DatosNotasCredito_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosNotasCredito.DeleteCommand
        ' This is a string comparison, so "10" passes while "" and values starting with '-' do
        ' not. A passing row leads to the invoice list filtered by cell 11 as NumEmpresa.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & e.Item.Cells(11).Text)
        End If
    End Sub

    ''' <summary>
    ''' On a postback Page_Load does not rebind the grid, so this handler takes the range and series
    ''' from the controls, stores them in session and rebuilds the same query Page_Load uses. If the
    ''' kept page index is past the new result, the retry in DoDataBind falls back to page 0.
    ''' </summary>
    Protected Sub BtnBuscarNotaCredito_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarNotaCredito.Click
        Dim Sql As String = ""

        'carga varialbes de session con los nuevos rangos de búsqueda
        Session("NotaCreditoInicial") = CNotaCreditoInicial.Text
        Session("NotaCreditoFinal") = CNotaCreditoFinal.Text
        Session("NumSerieNC") = CNumSerieNC.SelectedItem.Value

        'Carga los Datos en la Tabla de la Pagina 
        Sql = "Select " & _
              "	NumNotaCredito, NumSerieNC, NumUsuario, NumEmpresa, Monto, Fecha_Emision, " & _
              "Cancelada, Concepto,  TipoFactura=0, SerieElectronica=1, VerificadaCFD, " & _
              "ErrorFacturaElectronica = Case When VerificadaCFD = 1 then  '' " & _
              "Else (Select top 1 Respuesta From TTransaccionesFacturaElectronica Where	NumFactura = TNotasCredito.NumNotaCredito and NumSerie = TNotasCredito.NumSerieNC and Operacion = 'GeneraCFD' Order by Fecha desc) End, " & _
              "VerificadaCCFD =		Case When Cancelada = 1 and (Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TNotasCredito.NumNotaCreditoE and SerieE = TNotasCredito.SerieE) = 0 then 1 Else 0 End, " & _
              "Factura=(Select LTrim(Rtrim(SerieBF))+LTrim(RTrim(Str(TNotasCredito.NumNotaCredito))) From TSeriesNC Where NumSerieNC = TNotasCredito.NumSerieNC)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(TNotasCredito.NumNotaCreditoE))), " & _
              "EnviadoPorCorreo=(Select Top 1 Estado From TTransaccionesFacturaElectronica Where NumFactura = TNotasCredito.NumNotaCredito and NumSerie = TNotasCredito.NumSerieNC and Operacion = 'EnviarCFD' Order By Fecha Desc), " & _
              "Adeudo = Monto - Monto, " & _
              "FacturaPadre = (Select LTrim(Rtrim(SerieBF)) From TSeriesFact Where NumSerie = TNotasCredito.NumSeriePadre)+LTrim(RTrim(Str(NumFacturaPadre))), " & _
              "FacturaAplicada = (Select LTrim(Rtrim(SerieBF)) From TSeriesFact Where NumSerie = TNotasCredito.NumSerieAplicada)+LTrim(RTrim(Str(NumFacturaAplicada))), " & _
              "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TNotasCredito.NumNotaCreditoE and SerieE = TNotasCredito.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
              "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TNotasCredito.NumEmpresa) " & _
              "From TNotasCredito " & _
              "Where NumSerieNC = " + ValorNumerico(Session("NumSerieNC")) + "  " & _
              " and NumNotaCredito Between " + ValorNumerico(Session("NotaCreditoInicial")) + " and " + ValorNumerico(Session("NotaCreditoFinal")) & _
              " Order by Fecha_Real Desc"

        ' Storing the new query lets later page changes keep showing this search instead of the
        ' earlier range.
        Session("Sql") = Sql
        DoDataBind(Sql, True)
    End Sub


End Class
