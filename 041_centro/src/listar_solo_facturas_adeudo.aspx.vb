Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class listar_solo_facturas_adeudo
    Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Debe modificarse mediante el Diseñador de Web Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#Region "Subs y Fuctions"

    Protected Sub DoDataBind(ByVal Sql As String, ByVal Band As Boolean)
        ' Band is True at every call site here, so the page index resets to 0 only when the
        ' session holds no numeric index, such as on the first visit in a session.
        If Not IsNumeric(Session("CurrentPageIndex")) Or Not Band Then
            Session("CurrentPageIndex") = 0
        End If

        ' The index must be set before DataBind so the grid renders that page. A search that
        ' returns fewer rows can leave it past the last page.
        DatosFacturas.CurrentPageIndex = Session("CurrentPageIndex")

        Dim conexiondb As String
        conexiondb = Application("Conexion")

        Dim dbconn As SqlConnection
        Dim dbadapter As SqlDataAdapter

        Dim ds As DataSet

        Dim i, j As Integer
        Dim CItem As New ListItem

        Try
            dbconn = New SqlConnection(conexiondb)
            dbconn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            dbadapter = New SqlDataAdapter(Sql, dbconn)
            ' Every query passed in uses @Adeudo in arithmetic, so the amount saved in the session
            ' is bound here as text on each rebind, including paging.
            dbadapter.SelectCommand.Parameters.AddWithValue("@Adeudo", Convert.ToString(Session("Adeudo")))
            ds = New DataSet()
            dbadapter.Fill(ds, "TFacturas")

            DatosFacturas.DataSource = ds.Tables("TFacturas").DefaultView

            ' DataBind throws when CurrentPageIndex is at or beyond the page count. The retry
            ' rebinds from page 0 and stores that index so the next paging event starts there too.
            Try
                DatosFacturas.DataBind()
            Catch
                DatosFacturas.CurrentPageIndex = 0
                Session("CurrentPageIndex") = 0
                DatosFacturas.DataBind()
            End Try

            ' The colors are set on the rows as rendered, so the checks compare formatted cell
            ' text such as "$0.00" and not raw column values.
            For i = 0 To DatosFacturas.Items.Count - 1
                '****ESPECIAL
                If DatosFacturas.Items(i).Cells(8).Text <> "0" Then
                    DatosFacturas.Items(i).BackColor = System.Drawing.Color.Red
                    DatosFacturas.Items(i).ForeColor = System.Drawing.Color.White
                End If
                ' Only the amount cell turns red, and only when its text is anything other than
                ' exactly "$0.00".
                If DatosFacturas.Items(i).Cells(5).Text <> "$0.00" Then
                    DatosFacturas.Items(i).Cells(5).ForeColor = System.Drawing.Color.Red
                End If
                '******CFDI
                If (DatosFacturas.Items(i).Cells(11).Text = "1") Then
                    ' When cell 11 is "1", the later tests overwrite this color in order. For
                    ' example, cell 12 "0" and cell 13 "1" goes LightSteelBlue, then Pink, then
                    ' Purple, then Red, so Red wins. Cell 12 "1" and cell 13 "0" stays
                    ' LightSteelBlue.
                    DatosFacturas.Items(i).Cells(2).BackColor = System.Drawing.Color.LightSteelBlue
                    If DatosFacturas.Items(i).Cells(12).Text <> "1" Then
                        DatosFacturas.Items(i).Cells(2).BackColor = System.Drawing.Color.Pink
                    End If
                    If DatosFacturas.Items(i).Cells(13).Text = "1" Then
                        DatosFacturas.Items(i).Cells(2).BackColor = System.Drawing.Color.Purple
                    End If
                    If DatosFacturas.Items(i).Cells(12).Text <> "1" And DatosFacturas.Items(i).Cells(13).Text = "1" Then
                        DatosFacturas.Items(i).Cells(2).BackColor = System.Drawing.Color.Red
                    End If
                End If
            Next
        Catch
            ' Response.Redirect ends the request, but the Finally block still runs, so the
            ' connection is closed on every path.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            dbconn.Close()
        End Try

        ' This runs after binding because the COpcion dropdowns exist only once the grid has built
        ' its rows. Each row's menu starts with all items currently in Combo, which Page_Load
        ' fills.
        For i = 0 To DatosFacturas.Items.Count - 1
            For j = 0 To Combo.Items.Count - 1
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(Combo.Items(j))
            Next
            ' The row values are written into the script unquoted, except cell 2, so cells 0, 1, 9
            ' and 10 must render as plain numbers. The current page index and CNumCentro are
            ' passed so the client side knows which page and center the row came from.
            CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Attributes("onchange") = "combo(this," & DatosFacturas.Items(i).Cells(0).Text & "," & DatosFacturas.Items(i).Cells(1).Text & "," & DatosFacturas.Items(i).Cells(9).Text & ",3,'" & DatosFacturas.Items(i).Cells(2).Text & "'," & DatosFacturas.Items(i).Cells(10).Text & "," & DatosFacturas.CurrentPageIndex.ToString & "," & CNumCentro.Text & " );"
            Select Case DatosFacturas.Items(i).Cells(9).Text
                Case "0", "3"
                Case "1", "2", "4"
                    If DatosFacturas.Items(i).Cells(5).Text <> "$0.00" Then
                        If DatosFacturas.Items(i).Cells(5).Text = DatosFacturas.Items(i).Cells(6).Text Then
                        End If
                    End If
            End Select

            ' This uses the same cell 8 test that paints the whole row red. Such rows lose the
            ' permission-based options and keep only the placeholder and Consultar (89).
            If DatosFacturas.Items(i).Cells(8).Text <> "0" Then '86 colp-87 setpago-85 unsetpago-81 Cancel
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Clear()
                CItem = New ListItem("-Elige una Opcion-", -1)
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(CItem)
                CItem = New ListItem("Consultar", 89)
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(CItem)
            Else
                ' Other rows keep the Combo options and gain 86 and 88. Rows whose cell 11 is "1"
                ' also get 91. For example, a user allowed 81 and 89 on such a row sees -1, 81,
                ' 90, 89, 86, 88, 91.
                CItem = New ListItem("Movs de la Factura", 86)
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(CItem)
                CItem = New ListItem("Desglose de Factura", 88)
                CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(CItem)
                If (DatosFacturas.Items(i).Cells(11).Text = "1") Then
                    CItem = New ListItem("Enviar por Email", 91)
                    CType(DatosFacturas.Items(i).FindControl("COpcion"), DropDownList).Items.Add(CItem)
                End If
            End If

        Next
    End Sub

#End Region

#Region "Eventos"


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dbconn As SqlConnection
        Dim dbcomm As SqlCommand
        Dim dbreader As SqlDataReader
        Dim Sql As String
        Dim conexiondb As String

        'Carga los datos de la factura electrónica.
        If Not Page.IsPostBack Then
            ' The script is written into a label, so it runs in the browser when the page renders.
            ' It is only set on the first load; a postback keeps whatever the label already holds.
            If Request.Item("NombreArchivoFacturaElectronica") <> "" Then
                ' Encoded carriage returns ("%0d") are turned into spaces before the text is
                ' shown.
                Dim vNombreArchivoFacturaElectronica As String = Request.Item("NombreArchivoFacturaElectronica").Trim.Replace("%0d", " ")

                'Si se dió un error al generar la factura o archivo se asigna mensaje a ventana de la FE
                If Left(vNombreArchivoFacturaElectronica, 7) = "MENSAJE" Then
                    lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(vNombreArchivoFacturaElectronica) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else      'Si se generó el archivo xml se visualiza el banner e información detallada de la FAcutra Electrónica.
                    ' The window features come from Session("VentanaFE"), which is set elsewhere.
                    ' The folder and file name come straight from the request and are escaped for
                    ' the script string.
                    lblEjecutar.Text = "<script>window.open('/FE-PDF/" & System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(Request.Item("EnCarpetaFE_PDF")).Trim) & "/" & System.Web.HttpUtility.JavaScriptStringEncode(Request.Item("NombreArchivoFacturaElectronica").Trim) & "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                End If
            Else
                lblEjecutar.Text = ""
            End If
        End If

        Try
            ' This runs on every request, postbacks included. The returned identifier is stored in
            ' the session and echoed into the idenvalidar hidden field.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        '*** IDENTIFICADOR DEL NODO/ ADAPTADOR
        Try
            ' The session id serves as the workstation identifier used below to look up the center
            ' number.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        dbcomm = New SqlCommand
        conexiondb = Application("Conexion")

        Dim CItem As ListItem = New ListItem

        ' A single connection and command are shared by both lookups below. The connection is
        ' closed only in the outer Finally at the end of Page_Load.
        Try
            dbconn = New SqlConnection(conexiondb)
            dbconn.Open()
            dbcomm.Connection = dbconn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
        Try
            '******* SE OBTIENE EL NUM DE CENTRO CON EL IDENTIFICADOR DEL AUX
            Sql = "Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador"
            dbcomm.CommandText = Sql
            ' Parameters are cleared because the same command object is reused for each query.
            dbcomm.Parameters.Clear()
            dbcomm.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("adaptador")))
            dbreader = dbcomm.ExecuteReader
            ' If no workstation matches, Read returns False and reading the column throws. The
            ' catch closes the reader and continues, leaving CNumCentro with its previous text.
            dbreader.Read()
            CNumCentro.Text = dbreader.Item("NumCentro")
            dbreader.Close()
        Catch
            If dbreader IsNot Nothing AndAlso Not dbreader.IsClosed Then dbreader.Close()
        End Try

        ' *************** FIN N . C. **************
        '*************************************************

        Sql = "Select Opcion From TOpcionesAut " & _
              "Where	NumUsuario = (Select NumUsuario From TUsuarios Where Identificador = @Identificador) and " & _
              "Opcion Between 81 and 89 "

        ' Combo is rebuilt on every request before any grid event handler runs, so DoDataBind
        ' always copies the current user's permissions into the row menus.
        Try
            dbcomm.CommandText = Sql
            dbcomm.Parameters.Clear()
            dbcomm.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("idenvalidar")))
            dbreader = dbcomm.ExecuteReader

            Combo.Items.Clear()
            CItem = New ListItem("-Elige una Opcion-", -1)
            Combo.Items.Add(CItem)

            While dbreader.Read()
                ' Only 81, 83, 85, 87 and 89 produce menu items; other values in the 81 to 89
                ' range are ignored. Permission 81 also adds item 90, which the range filter could
                ' never return by itself.
                Select Case dbreader.Item("Opcion")
                    Case 81
                        CItem = New ListItem("Cancelar", 81)
                        Combo.Items.Add(CItem)
                        CItem = New ListItem("Cancelar Especial", 90) 'OPCION DE CANCELACION ESPECIAL POR PROVEEDOR 2870
                        Combo.Items.Add(CItem)
                    Case 83
                        CItem = New ListItem("ReImprimir", 83)
                        Combo.Items.Add(CItem)
                    Case 85
                        CItem = New ListItem("Cancelar Pago", 85)
                        Combo.Items.Add(CItem)
                    Case 87
                        CItem = New ListItem("Aplicar Pago", 87)
                        Combo.Items.Add(CItem)
                    Case 89
                        CItem = New ListItem("Consultar", 89)
                        Combo.Items.Add(CItem)
                End Select
            End While
            dbreader.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        End Try


        '*************************************************

        If Not Page.IsPostBack Then
            ' An amount in the query string replaces the one in the session, and the text box
            ' shows whichever is in effect.
            If Request.Item("Adeudo") <> "" Then
                Session("Adeudo") = Request.Item("Adeudo")
            End If
            CAdeudo.Text = Session("Adeudo")
            ' The query lists uncancelled invoices whose balance B satisfies Adeudo - 0.01*B <= B
            ' <= Adeudo + 0.01*B, meaning the amount lies within 1% of the balance. Rows are
            ' sorted by closeness to the amount, then newest Fecha_Real first. For Adeudo 1000, a
            ' balance of 1005 (window 989.95 to 1010.05) is listed, but 1020 (window 989.8 to
            ' 1010.2) is not.
            Sql = "Select	NumFactura, NumSerie, NumUsuario, NumEmpresa, Concepto, Monto, Cancelada, " & _
                                " TipoFactura, SerieElectronica, VerificadaCFD, " & _
                                "Fecha_Emision, " & _
                                "VerificadaCCFD = Case When Cancelada = 1 and (Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " & _
                                "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " & _
                                "Adeudo = Monto - MontoPagado, " & _
                                "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
                                "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _
                                "From TFacturas " & _
                                "Where	Cancelada = 0 and " & _
                                "Monto - MontoPagado Between " & "@Adeudo" & " - (Monto - MontoPagado)*.01 and " & "@Adeudo" & " + (Monto - MontoPagado)*.01  " & _
                                "Order by Abs((Monto-MontoPagado-" & "@Adeudo" & ")), Fecha_Real Desc"

            ' The query is saved so that paging can rerun it with the amount still held in
            ' Session("Adeudo").
            Session("Sql") = Sql

            DoDataBind(Sql, True)
        End If

        Finally
        dbconn.Close()
        End Try

    End Sub

#Region "Objetos"

    Private Sub DatosFacturas_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFacturas.PageIndexChanged
        ' The new index goes through the session because DoDataBind reads the page index from
        ' there, not from the event.
        Session("CurrentPageIndex") = e.NewPageIndex
        DoDataBind(Session("Sql"), True)
    End Sub

    Private Sub DatosFacturas_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFacturas.DeleteCommand
        ' The comparison is between strings, so it follows text ordering of cell 0 rather than
        ' numeric value. Cell 10 is sent as NumEmpresa.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & e.Item.Cells(10).Text)
        End If
    End Sub


    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click
        Dim Sql As String

        ' The typed amount replaces the session value that DoDataBind binds to @Adeudo. This query
        ' matches the one on first load except that it does not select Fecha_Emision.
        Session("Adeudo") = CAdeudo.Text
        Sql = "Select	NumFactura, NumSerie, NumUsuario, NumEmpresa, Concepto, Monto, Cancelada, " & _
                            " TipoFactura, SerieElectronica, VerificadaCFD, " & _
                            "VerificadaCCFD = Case When Cancelada = 1 and (Select Count(*) From TFacturasElectronicas Where noCertificado = '' and CadenaOriginal = '' and NombreArchivo = '' and NumFacturaE = TFacturas.NumFacturaE and SerieE= TFacturas.SerieE) = 0 then 1 Else 0 End, " & _
                            "Factura=(Select LTrim(Rtrim(Descripcion))+LTrim(RTrim(Str(TFacturas.NumFactura))) From TSeriesFact Where NumSerie = TFacturas.NumSerie)+ '-'+ LTrim(RTrim(SerieE)) + LTrim(RTrim(Str(NumFacturaE))), " & _
                            "Adeudo = Monto - MontoPagado, " & _
                            "NombreArchivo = (Select Top 1 NombreArchivo From TFacturasElectronicas Where NumFacturaE = TFacturas.NumFacturaE and SerieE = TFacturas.SerieE and LTrim(RTrim(NombreArchivo)) <> ''), " & _
                            "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) " & _
                            "From TFacturas " & _
                            "Where	Cancelada = 0 and " & _
                            "Monto - MontoPagado Between " & "@Adeudo" & " - (Monto - MontoPagado)*.01 and " & "@Adeudo" & " + (Monto - MontoPagado)*.01  " & _
                            "Order by Abs((Monto-MontoPagado-" & "@Adeudo" & ")), Fecha_Real Desc"

        Session("Sql") = Sql

        ' The page index kept from earlier paging is reused. If the new result has fewer pages,
        ' the retry in DoDataBind falls back to page 0.
        DoDataBind(Sql, True)

    End Sub

#End Region

#End Region

End Class
