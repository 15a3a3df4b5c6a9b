''' <summary>
''' Shows one remote company's invoice with its payment movements and, for electronic invoices,
''' offers the matching PDF and XML files for download. Page_Load can validate the company from
''' request values into session, then reads the invoice by company, number and series and fills the
''' labels. It then calls DoDataBind for the payments grid and, when SerieElectronica is 1,
''' ConsultarFacturaElectronica to find the files. The found file paths are kept in label text, so
''' the PDF and XML button handlers can stream them on a later postback. The page only loads data
''' when Session("Empresa_Remoto") is numeric.
''' </summary>
Public Class factura_remoto
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, Me.Load

        ' Set before any check, so even an early exit leaves the return address of the invoice
        ' list in session.
        Session("Action") = "/centro/remoto/reportesremoto/listar_facturas_remoto.aspx?nada=0"
        ' With Bandera=1 the request carries the RFC and access code. The company number and name
        ' from ValidarEmpresa go into session, where later requests and BtnCerrar_Click read them.
        If Request("Bandera") = "1" Then
            Dim objRemoto As Remoto = New Remoto
            objRemoto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = objRemoto.NumEmpresa
            Session("RazonSocial") = objRemoto.RazonSocial
        End If
        ' A non-numeric session value, such as when no validation has happened yet, ends the
        ' request here with no queries run.
        If Not IsNumeric(Session("Empresa_Remoto")) Then
            Exit Sub
        Else
            CNumEmpresa.Text = Session("Empresa_Remoto")
        End If

        Dim comm As New SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection
        Dim dr As SqlClient.SqlDataReader
        Dim SerieElectronica As Integer, Consulta As String
        Dim strConn As String = Application("Conexion")
        ' Number and series are read from the request on every request, postbacks included.
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        ' Consulta is still Nothing here, so the error page gets an empty sql value.
        Try
            conn = New SqlClient.SqlConnection(strConn)
            conn.Open()
            comm.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & _
                Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & _
                Err.Description & "&sql=" & Consulta)
        End Try

        ' The queries run only on first load. On postback the labels keep their view-state text,
        ' which the download buttons rely on.
        If Not Page.IsPostBack Then
            Try
                ' Only the first row read is used. Its RFC becomes the prefix of the file names
                ' searched in ConsultarFacturaElectronica.
                Consulta = "Select RFC From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
                comm.CommandText = Consulta
                dr = comm.ExecuteReader
                ' Read's result is not checked. With no row, reading the field throws and the
                ' Catch redirects to the error page.
                dr.Read()
                LRFCGas.Text = dr("RFC")
                dr.Close()
            Catch ex As Exception
                If dr IsNot Nothing Then dr.Close()
                conn.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=&error=" _
                            & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
            Try
                ' Subselects turn codes into descriptions, and Adeudo is derived in SQL: Monto
                ' 1000 and MontoPagado 400 give 600. Factura joins the series description with
                ' T-SQL Str, which right-aligns the number in 10 characters, so spaces appear
                ' before it.
                Consulta = "Select " & vbTab & _
                                "Monto, " & _
                                "MontoPagado, " & _
                                "Fecha_Emision, " & _
                                "Fecha_Real, " & _
                                "Fecha_Pago, " & _
                                "Concepto, " & _
                                "InfoAdicional, " & _
                                "Cancelada, " & _
                                "NumFacturaSustituta, " & _
                                "SerieElectronica, " & _
                                "NumFacturaE, " & _
                                "SerieE, " & _
                                "TipoPago=(Select Descripcion From TTPago Where TipoPago = TFacturas.TipoPago), " & _
                                "Adeudo=Monto-MontoPagado, " & _
                                "UsuarioF=(Select SobreNombre From TUsuarios Where NumUsuario = TFacturas.NumUsuario), " & _
                                "TipoFactura=(Select Descripcion From TTFactura Where TipoFactura = TFacturas.TipoFactura), " & _
                                "Factura=(Select Descripcion From TSeriesFact Where NumSerie = TFacturas.NumSerie)+Str(NumFactura), " & _
                                "RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                                "Direccion=(Select Direccion+Colonia From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                                "Ciudad=(Select RTrim(Ciudad)+', '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " & _
                                "RFC=(Select RFC From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _
                            "From TFacturas " & _
                            "Where " & _
                                "NumEmpresa = @NumEmpresa and " & _
                                "NumFactura = @NumFactura and " & _
                                "NumSerie = @NumSerie"
                comm.CommandText = Consulta
                ' The values go as text parameters, and SQL Server converts them when comparing
                ' with the columns.
                comm.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                comm.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                comm.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                dr = comm.ExecuteReader
                dr.Read()
                LNumFacturaE.Text = dr("NumFacturaE")
                LSerieE.Text = dr("SerieE")
                SerieElectronica = dr("SerieElectronica")
                LFactura.Text = dr("Factura")
                LRazonSocial.Text = dr("RazonSocial")
                LDireccion.Text = dr("Direccion")
                LCiudad.Text = dr("Ciudad")
                ' Keeps at most the first 13 characters, then trims spaces.
                LRFC.Text = Left(dr("RFC"), 13).Trim
                LMonto.Text = FormatCurrency(dr("Monto"))
                LMontoPagado.Text = FormatCurrency(dr("MontoPagado"))
                ' Short date and short time are taken separately and joined with a space, in the
                ' server's culture.
                LFecha_Emision.Text = FormatDateTime(dr("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(dr("Fecha_Emision"), DateFormat.ShortTime)
                LFecha_Real.Text = FormatDateTime(dr("Fecha_Real"), DateFormat.ShortDate) & " " & FormatDateTime(dr("Fecha_Real"), DateFormat.ShortTime)
                ' A null Fecha_Pago arrives as DBNull, so IsDate is false and the unpaid text is
                ' shown in red.
                If IsDate(dr("Fecha_Pago")) Then
                    LFecha_Pago.Text = FormatDateTime(dr("Fecha_Pago"), DateFormat.ShortDate) & " " & FormatDateTime(dr("Fecha_Pago"), DateFormat.ShortTime)
                Else
                    LFecha_Pago.Text = "Factura no Pagada"
                    LFecha_Pago.ForeColor = Drawing.Color.Red
                End If
                LConcepto.Text = dr("Concepto")
                LInfoAdicional.Text = dr("InfoAdicional")
                ' Any value other than "0" marks the invoice as cancelled. Otherwise LCancelada
                ' keeps its markup settings.
                If dr("Cancelada") <> "0" Then
                    LCancelada.Visible = True
                    LCancelada.Text = "CANCELADA"
                End If
                LTipoPago.Text = dr("TipoPago")
                LAdeudo.Text = FormatCurrency(dr("Adeudo"))
                LTipoFactura.Text = dr("TipoFactura")
                LUsuarioF.Text = dr("UsuarioF")
                dr.Close()
            Catch
                If dr IsNot Nothing Then dr.Close()
                conn.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=161&error=" & _
                                      Err.Description & "&sql=" & Consulta)
            End Try
            ' DoDataBind opens its own connection and reads identifiers again, after this reader
            ' is closed.
            DoDataBind()


            If SerieElectronica = 1 Then        ' Si se encuentra marcada es factura electronica, entonces se necesita cargar los archivos fuente.
                ' The label text is converted to Integer for NumFacturaE at the call.
                ConsultarFacturaElectronica(LNumFacturaE.Text, LSerieE.Text)
            End If

        End If

        ' On postback the connection is opened above but unused before this close.
        conn.Close()
    End Sub

    ''' <summary>
    ''' Both buttons are hidden and the not-found message is set first. They change only when a file
    ''' actually matches.
    ''' </summary>
    Protected Sub ConsultarFacturaElectronica(ByVal NumFacturaE As Integer, ByVal SerieE As String)

        SerieE = SerieE.Trim()
        btnPDF.Visible = False
        btnXML.Visible = False

        lblArchivo.Text = "NO SE ENCONTRO LA FACTURA"

        Dim objDirs As factFacturas.factDirectorios = New factFacturas.factDirectorios
        Dim objFac As factFacturas = New factFacturas()
        Dim Resultado As Integer

        ' CInt of a Boolean gives -1 for True and 0 for False. So Resultado is -1 when
        ' CargarRemision returned True and 0 otherwise. The value 0 selects the plain ".pdf", the
        ' "Factura" text and the XML search, while -1 selects "R.pdf" and "Remision".
        Resultado = CInt(objFac.CargarRemision(NumFacturaE, SerieE, Application("ConexionFEC")) = True)

        ' The directories come from the same object after CargarRemision, and its connection is
        ' closed right after.
        objDirs = objFac.CargarDirectorioFacturas()
        objFac.objConn.Close()
        objFac = Nothing

        'BUSCAR PDF'S
        Dim fileEntries As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim fileName As String
        Dim archivopdf As System.IO.FileInfo


        Dim NombreArchivo As String = LRFCGas.Text.Trim() & "_S" & SerieE & "_" & _
            NumFacturaE.ToString.PadLeft(8, "0"c) & "_" & LRFC.Text.Trim.ToUpper()

        If Resultado = 0 Then
            ' The pattern is the RFC prefix, "_S", the series, "_", the number padded to 8 digits
            ' and "_" with the client RFC in upper case. For example, series "A" and number 123
            ' give "_SA_00000123_" in the middle. Subdirectories are searched too.
            fileEntries = My.Computer.FileSystem.GetFiles(objDirs.DirectorioPDF, FileIO.SearchOption.SearchAllSubDirectories, LRFCGas.Text.Trim() & "_S" & SerieE & "_" & _
                  NumFacturaE.ToString.PadLeft(8, "0"c) & "_" & LRFC.Text.Trim.ToUpper() & ".pdf")
        Else
            fileEntries = My.Computer.FileSystem.GetFiles(objDirs.DirectorioPDF, FileIO.SearchOption.SearchAllSubDirectories, LRFCGas.Text.Trim() & "_S" & SerieE & "_" & _
                  NumFacturaE.ToString.PadLeft(8, "0"c) & "_" & LRFC.Text.Trim.ToUpper() & "R.pdf")
        End If

        ' When several files match, the labels end up holding the last one.
        For Each fileName In fileEntries
            archivopdf = New System.IO.FileInfo(fileName)
            lblArchivoPDF.Text = archivopdf.FullName
            lblArchivoPDF0.Text = archivopdf.Name
            btnPDF.Visible = True
            If Resultado = 0 Then
                lblArchivo.Text = "Factura: " & SerieE & "" & NumFacturaE.ToString.Trim
            Else
                lblArchivo.Text = "Remision: " & SerieE & "" & NumFacturaE.ToString.Trim
            End If
        Next


        'BUSCAR XML'S
        If Resultado = 0 Then
            Dim fileEntriesXml As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Dim fileNameXml As String
            Dim archivoxml As System.IO.FileInfo
            ' The "*" before ".xml" also matches names with extra text after the client RFC.
            fileEntriesXml = My.Computer.FileSystem.GetFiles(objDirs.DirectorioXML, FileIO.SearchOption.SearchAllSubDirectories, LRFCGas.Text.Trim() & "_S" & SerieE & "_" & _
                  NumFacturaE.ToString.PadLeft(8, "0"c) & "_" & LRFC.Text.Trim.ToUpper() & "*.xml")
            For Each fileNameXml In fileEntriesXml
                archivoxml = New System.IO.FileInfo(fileNameXml)
                lblArchivoXML.Text = archivoxml.FullName
                lblArchivoXML0.Text = archivoxml.Name
                btnXML.Visible = True
                lblArchivo.Text = "Factura: " & SerieE & "" & NumFacturaE.ToString.Trim
            Next
        End If

    End Sub


    ''' <summary>
    ''' Binds movements of types 7 to 10 for the invoice to DatosPagos. Identifiers come from
    ''' session and request, so this also works on paging postbacks where Page_Load skips its
    ''' queries.
    ''' </summary>
    Protected Sub DoDataBind()

        Dim conn As SqlClient.SqlConnection
        Dim strConn As String = Application("Conexion")
        Dim Consulta As String

        CNumEmpresa.Text = Session("Empresa_Remoto")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Try
            conn = New SqlClient.SqlConnection(strConn)
            conn.Open()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & _
                Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & _
                Err.Description & "&sql=" & Consulta)
        End Try

        Try
            Dim da As SqlClient.SqlDataAdapter
            Dim dataset As DataSet
            dataset = New DataSet
            Consulta = "Select " & vbTab & _
                            "NumMov, " & _
                            "Descripcion, " & _
                            "Monto, " & _
                            "Fecha, " & _
                            "TipoMov, " & _
                            "Usuario=(Select SobreNombre From TUsuarios Where NumUsuario = TMovs.NumUsuario) " & _
                        "From TMovs " & _
                        "Where " & _
                        vbTab & _
                            "TipoMov in (7,8,9,10) and " & _
                            "NumEmpresa = @NumEmpresa and " & _
                            "NumFactura = @NumFactura and " & _
                            "NumSerie = @NumSerie"
            da = New SqlClient.SqlDataAdapter(Consulta, conn)
            da.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            da.SelectCommand.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            da.SelectCommand.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            ' The full result is refilled each time. The grid shows the page given by
            ' CurrentPageIndex from the "Pagos" table's default view.
            da.Fill(dataset, "Pagos")

            Dim dataview As DataView
            dataview = dataset.Tables("Pagos").DefaultView
            DatosPagos.DataSource = dataview
            DatosPagos.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=167&error=" & _
                                      Err.Description & "&sql=" & Consulta)
        Finally
            ' Finally also runs when Response.Redirect aborts the thread, so the connection is
            ' closed either way.
            conn.Close()
        End Try
    End Sub

    Private Sub DatosPagos_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosPagos.PageIndexChanged
        ' Rebinding is needed for the grid to show the new page, since its data is not kept
        ' between requests.
        DatosPagos.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        ' If the session value is Nothing, ToString throws and the general Catch sends the user to
        ' the remote start page.
        Try
            Response.Redirect("/centro/remoto/reportesremoto/listar_facturas_remoto.aspx?NumEmpresa=" & Session("Empresa_Remoto").ToString())
        Catch ex As System.Threading.ThreadAbortException
            ' Response.Redirect ends the request with ThreadAbortException. It is rethrown so a
            ' successful redirect is not caught and redirected again.
            Throw
        Catch
            Response.Redirect("/centro/remoto/selvoto_remoto.aspx")
        End Try
    End Sub

    Protected Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnPDF.Click
        ' The full path stored on first load is sent, and the name label becomes the download file
        ' name.
        Dim archivo As String = lblArchivoPDF.Text

        Dim archivo2 As String = lblArchivoPDF0.Text
        Response.Clear()
        Response.ContentType = "application/octet-stream"
        Response.AddHeader("Content-Disposition", "attachment; filename=" & archivo2)
        ' Headers are flushed before the file. Response.End then stops the page, so no page markup
        ' follows the file bytes.
        Response.Flush()
        Response.WriteFile(archivo)

        Response.End()
    End Sub

    Protected Sub btnXML_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnXML.Click
        ' Same steps as btnPDF_Click, using the XML path and name saved by
        ' ConsultarFacturaElectronica.
        Dim archivo As String = lblArchivoXML.Text
        Dim archivo2 As String = lblArchivoXML0.Text
        Response.Clear()
        Response.ContentType = "application/octet-stream"
        Response.AddHeader("Content-Disposition", "attachment; filename=" & archivo2)
        Response.Flush()
        Response.WriteFile(archivo)

        Response.End()
    End Sub

End Class
