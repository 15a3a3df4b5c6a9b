Imports System.Data.SqlClient

Partial Class facturacion_estacion_remoto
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
    ''' On each request the page first refreshes the remote-user session values when asked to, then
    ''' does nothing more unless a positive user number is in the session. On the first GET it fills
    ''' the department and product lists, the IVA rate and the company header, and proposes a date
    ''' range from the company's last invoice date up to now. On postbacks it only opens and closes
    ''' the connection, leaving the controls to keep their posted state.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cm As New SqlCommand()
        Dim dr As SqlDataReader

        ' Set on every request, before any user check, so the session always holds the listing
        ' page URL while this page is in use.
        Session("Action") = "/centro/remotogas/facturaciongas/listar_empresas_facturacion_remoto.aspx?nada=0"

        ' Only a request carrying Bandera=1 validates the remote user again; later postbacks reuse
        ' the session values stored here.
        If (Request("Bandera") = "1") Then
            Dim oRemotoGas As New RemotoGas()
            oRemotoGas.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))
            Session("NumUsuarioRemoto") = oRemotoGas.NumUsuarioRemoto
            Session("NumEs") = oRemotoGas.NumEs
            Session("SobreNombre") = oRemotoGas.SobreNombre
            Session("Reportes") = oRemotoGas.Reportes
            Session("VentasManuales") = oRemotoGas.VentasManuales
        End If

        ' A user number of zero or less leaves every control unfilled; nothing is loaded for that
        ' request.
        If Session("NumUsuarioRemoto") <= 0 Then
        Else
            LUsuario.Text = Session("SobreNombre")
            Dim strConexion As String
            strConexion = Application("Conexion")
            ' The company number comes from the query string here and is replaced at the company
            ' query by the value read from TEmpresas.
            CNumEmpresa.Text = Request("NumEmpresa")
            Dim Con As SqlConnection
            Dim strSQL As String

            Try
                Con = New SqlConnection(strConexion)

                Con.Open()

                cm.Connection = Con
            Catch
                ' Response.Redirect ends the request, so the code below is not reached when the
                ' connection cannot be opened.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
            End Try

            If Not Page.IsPostBack Then

                Dim ds As New DataSet()
                Dim da As SqlDataAdapter

                Try
                    ' SqlEntero turns a non-integer company number into NULL, and "NumEmpresa =
                    ' NULL" matches no rows, so for "12a" the department list binds empty. Only
                    ' departments assigned to the session's station are offered.
                    strSQL = "Select TDeptos.NumDepto as NumDepto, Descripcion From TDeptos, TEstacionesAut Where " & vbTab & "TDeptos.NumDepto = TEstacionesAut.NumDepto and NumEmpresa = " & SqlEntero(CNumEmpresa.Text) & " and NumEs = " & Session("NumEs").ToString()
                    da = New SqlDataAdapter(strSQL, Con)

                    da.Fill(ds, "TDeptos")

                    Deptos.DataTextField = "Descripcion"
                    Deptos.DataValueField = "NumDepto"
                    Deptos.DataSource = ds.Tables("TDeptos").DefaultView
                    Deptos.DataBind()
                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=165&error=" & Err.Description & "&sql=" & strSQL)
                End Try

                Try

                    strSQL = "Select Producto, Descripcion From TProductos Where Producto > 0 "
                    ' The adapter created for the departments is reused by swapping its command
                    ' text; both tables land in the same DataSet.
                    da.SelectCommand.CommandText = strSQL

                    da.Fill(ds, "TProductos")

                    Productos.DataTextField = "Descripcion"
                    Productos.DataValueField = "Producto"
                    Productos.DataSource = ds.Tables("TProductos").DefaultView
                    Productos.DataBind()

                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=56&error=" & Err.Description & "&sql=" & strSQL)
                End Try

                Try
                    ' Only the first row returned is read, and its IVA is kept as a percentage
                    ' (for example 16) for the divisor built when the invoice is calculated.
                    strSQL = "Select IVA From TCentrosSelvoto Where NumCentro > 0"
                    cm.CommandText = strSQL
                    dr = cm.ExecuteReader()

                    dr.Read()

                    CIVA.Text = dr("IVA")

                    dr.Close()
                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & strSQL)
                End Try

                Try
                    ' Direccion is assembled in SQL as trimmed street, a space, trimmed colonia, a
                    ' comma, the city, and the state description looked up in TEstados.
                    strSQL = "Select" & vbTab & "NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) From TEmpresas Where NumEmpresa = " & SqlEntero(CNumEmpresa.Text)
                    cm.CommandText = strSQL
                    dr = cm.ExecuteReader()

                    dr.Read()

                    CNumEmpresa.Text = dr("NumEmpresa")
                    LRazonSocial.Text = dr("RazonSocial")
                    LSiglas.Text = dr("Siglas")
                    LRFC.Text = dr("RFC")
                    LDireccion.Text = dr("Direccion")
                    CFechaInicial.Value = FormatDateTime(dr("FechaUltFact"), DateFormat.ShortDate)
                    CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
                    ' Hours are stored as four characters, the first two and last two of the short
                    ' time, so "14:35" becomes "1435"; BtnAceptar_Click splits it back into "14"
                    ' and "35".
                    CHoraInicial.Text = Left(FormatDateTime(dr("FechaUltFact"), DateFormat.ShortTime), 2) & Right(FormatDateTime(dr("FechaUltFact"), DateFormat.ShortTime), 2)
                    CHoraFinal.Text = Left(FormatDateTime(Now, DateFormat.ShortTime), 2) & Right(FormatDateTime(Now, DateFormat.ShortTime), 2)

                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & CNumEmpresa.Text & "&error=" & Err.Description & "&sql=" & strSQL)
                Finally
                    ' Runs on success and after a failed read alike, so the reader is closed
                    ' before the connection is.
                    dr.Close()
                End Try

            End If
            Con.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds comma lists of the chosen department and product codes, totals the matching sales
    ''' movements into the DatosFactura grid, fills the report link with the same filters, collects
    ''' the movement numbers, and then derives subtotal, IVA and total from the grid rows. The
    ''' connection is opened at the start and closed at the Salir label.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim strConexion As String
        strConexion = Application("Conexion")

        Dim cm As New SqlCommand()
        Dim ds As New DataSet()
        Dim dr As SqlDataReader
        Dim Con As SqlConnection
        Dim strSQL As String
        Dim i As Integer
        Dim da As SqlDataAdapter
        ' Reset on every click so query-string parameters from an earlier calculation do not pile
        ' up.
        LinkReporte.NavigateUrl = "/centro/facturacion/factura_credito/reporte_rapido_factura.aspx?valores=0"
        DeptosSql.Text = ""
        ProductosSql.Text = ""

        Try
            Con = New SqlConnection(strConexion)

            Con.Open()

            cm.Connection = Con

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
        End Try

        ' With ChkDeptos checked every department is taken regardless of selection; selected codes
        ' 3 and 7 give "3,7". If none are taken the IN list is empty, the query fails and the
        ' catch redirects to the error page.
        For i = 0 To Deptos.Items.Count - 1
            If Deptos.Items(i).Selected Or ChkDeptos.Checked Then
                If DeptosSql.Text = "" Then
                    DeptosSql.Text = Deptos.Items(i).Value.ToString()
                Else
                    DeptosSql.Text = DeptosSql.Text & "," & Deptos.Items(i).Value.ToString()
                End If
            End If
        Next

        For i = 0 To Productos.Items.Count - 1
            If Productos.Items(i).Selected Or ChkProductos.Checked Then
                If ProductosSql.Text = "" Then
                    ProductosSql.Text = Productos.Items(i).Value.ToString()
                Else
                    ProductosSql.Text = ProductosSql.Text & "," & Productos.Items(i).Value.ToString()
                End If
            End If
        Next

        Try
            ' The divisor is 1 + IVA/100 parsed with the invariant culture, so IVA "16" gives 1.16
            ' and a price of 20.00 breaks down to about 17.24 before tax.
            cm.Parameters.AddWithValue("@DivisorIVA", 1D + Decimal.Parse(CIVA.Text, System.Globalization.CultureInfo.InvariantCulture) / 100D)
            ' DateFormat dmy makes SQL Server read the Between bounds as day/month/year. The
            ' results go into the temporary table #FC, which exists only for this connection, so
            ' the next query has to run on the same open Con.
            strSQL = "Set DateFormat dmy " & _
                "SELECT " & vbTab & " Volumen = SUM(TMovs.Volumen), Descripcion = TProductos.Descripcion, Precio = Round(TMovs.Precio,2), PrecioDesglosado = Round(TMovs.Precio,2) /@DivisorIVA, Importe = SUM(TMovs.Monto),ImporteDesglosado = SUM(TMovs.Monto)/@DivisorIVA " & _
                "into #FC " & _
                " FROM TMovs INNER JOIN TProductos ON TMovs.Producto = TProductos.Producto " & _
                "WHERE " & vbTab & "TMovs.TipoMov = 3 AND " & _
                "TMovs.NumEmpresa = " & SqlEntero(CNumEmpresa.Text) & _
                " AND TMovs.NumEs = " & Session("NumEs").ToString() & _
                " AND TProductos.Producto > 0 " & _
                "AND TMovs.Monto > 0 " & _
                "AND TProductos.Producto in (" & ProductosSql.Text & ") " & _
                "AND TMovs.NumDepto in (" & DeptosSql.Text & ") " & _
                "AND TMovs.FechaFact Between '" & SqlTexto(CFechaInicial.Value) & " " & SqlTexto(Left(CHoraInicial.Text, 2)) & ":" & SqlTexto(Right(CHoraInicial.Text, 2)) & "' AND '" & SqlTexto(CFechaFinal.Value) & " " & SqlTexto(Left(CHoraFinal.Text, 2)) & ":" & SqlTexto(Right(CHoraFinal.Text, 2)) & "' " & _
                "GROUP BY TProductos.Producto, TMovs.Precio, TProductos.Descripcion " & _
                "Order By TProductos.Descripcion "
            cm.CommandText = strSQL
            cm.ExecuteNonQuery()

            ' #FC is grouped on the raw price but shows it rounded, so raw prices rounding to the
            ' same value give separate rows; regrouping by description and rounded price merges
            ' them.
            strSQL = "SELECT " & vbTab & "Descripcion, Precio, PrecioDesglosado, Volumen = SUM(Volumen), Importe = SUM(Importe), ImporteDesglosado = SUM(ImporteDesglosado) " & _
                "FROM #FC " & _
                "Group By Descripcion, Precio, PrecioDesglosado"

            ' The report link receives the same dates, hours, product, department, station and
            ' company filters used for the totals.
            LinkReporte.NavigateUrl = LinkReporte.NavigateUrl & "&FechaInicial=" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "&FechaFinal=" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "&ProductosSql=" & ProductosSql.Text & "&DeptosSql=" & DeptosSql.Text & "&EstacionesSql=" & Session("NumEs").ToString() & "&NumEmpresa=" & CNumEmpresa.Text

            da = New SqlDataAdapter(strSQL, Con)

            da.Fill(ds, "TMovimientos")
            DatosFactura.DataSource = ds.Tables("TMovimientos").DefaultView
            DatosFactura.DataBind()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=" & CNumEmpresa.Text & "&error=" & Err.Description & "&sql=" & strSQL)
        End Try

        Try
            LNumFoliosAux.Value = ""
            CFoliosArea.Text = ""

            ' Same filters as the totals query, so the collected NumMov values are the movements
            ' counted in the grid.
            strSQL = "Set DateFormat dmy " & _
                "SELECT " & vbTab & " NumMov " & _
                "FROM TMovs " & _
                "WHERE " & vbTab & "TMovs.TipoMov = 3 AND " & _
                "NumEmpresa = " & SqlEntero(CNumEmpresa.Text) & _
                " AND NumEs = " & Session("NumEs").ToString() & _
                " AND Producto > 0 " & _
                "AND Monto > 0 " & _
                "AND Producto in (" & ProductosSql.Text & ") " & _
                "AND NumDepto in (" & DeptosSql.Text & ") " & _
                "AND FechaFact Between '" & SqlTexto(CFechaInicial.Value) & " " & SqlTexto(Left(CHoraInicial.Text, 2)) & ":" & SqlTexto(Right(CHoraInicial.Text, 2)) & "' AND '" & SqlTexto(CFechaFinal.Value) & " " & SqlTexto(Left(CHoraFinal.Text, 2)) & ":" & SqlTexto(Right(CHoraFinal.Text, 2)) & "' "

            cm.CommandText = strSQL
            dr = cm.ExecuteReader

            While dr.Read()

                If LNumFoliosAux.Value <> "" Then
                    LNumFoliosAux.Value = LNumFoliosAux.Value.ToString() & ","
                End If

                LNumFoliosAux.Value = LNumFoliosAux.Value.ToString() & dr.Item("NumMov").ToString()
                CFoliosArea.Text = CFoliosArea.Text & dr.Item("NumMov").ToString()
            End While

            ' After the loop both controls hold the same comma-separated list, for example
            ' "101,102,105".
            CFoliosArea.Text = LNumFoliosAux.Value

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=" & CNumEmpresa.Text & "&error=" & Err.Description & "&sql=" & strSQL)
        End Try

        Dim suma As Double

        If DatosFactura.Items.Count = 0 Then
            Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas")
            PanelFactura.Visible = False
        Else
            For i = 0 To DatosFactura.Items.Count - 1
                Try
                    ' Column 3 of each row is added to the running sum, which includes IVA;
                    ' subtotal and IVA are recalculated from it on every row, so the last row
                    ' leaves the final figures. With a sum of 116 and IVA 16 the subtotal is 100
                    ' and the IVA 16.
                    suma = suma + DatosFactura.Items(i).Cells(3).Text
                    LSubtotal.Text = FormatCurrency(suma / (1 + (CIVA.Text / 100)))
                    LTotal.Text = FormatCurrency(suma)

                    ' The currency strings just produced are converted back to numbers for the
                    ' subtraction.
                    LIVA.Text = FormatCurrency(LTotal.Text - LSubtotal.Text)
                Catch
                    Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas")
                    PanelFactura.Visible = False
                    ' A row whose amount cannot be converted hides the invoice panel and skips the
                    ' remaining rows, jumping straight to closing the connection.
                    GoTo Salir
                End Try

                Try
                    ' Columns 0 and 4 are reformatted only after column 3 has been read; a cell
                    ' that cannot be formatted keeps its original text because the error is
                    ' ignored.
                    DatosFactura.Items(i).Cells(0).Text = FormatNumber(DatosFactura.Items(i).Cells(0).Text, 2)
                    DatosFactura.Items(i).Cells(4).Text = FormatCurrency(DatosFactura.Items(i).Cells(4).Text)
                Catch
                End Try
            Next

            ' A negative sum only raises the alert; the invoice panel is still shown.
            If (suma < 0) Then
                Mensaje.alert("La Cantidad a Facturar debe ser mayor que CERO")
            End If

            PanelFactura.Visible = True
        End If

' Reached both after the normal loop and through the GoTo, so the connection is closed on either
' path.
Salir:
        Con.Close()

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/remotogas/facturaciongas/listar_empresas_facturacion_remoto.aspx")
    End Sub

    Private Sub ChkDeptos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDeptos.CheckedChanged
        ' Visibility is toggled rather than set from the check box, and the invoice panel is
        ' hidden so results computed with the old filter are not left showing.
        PanelDeptos.Visible = Not PanelDeptos.Visible
        PanelFactura.Visible = False
    End Sub

    Private Sub ChkProductos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProductos.CheckedChanged
        PanelProductos.Visible = Not PanelProductos.Visible
        PanelFactura.Visible = False
    End Sub

    ''' <summary>
    ''' Only hides results; no Handles clause ties it to a control in this class.
    ''' </summary>
    Private Sub ChkCargosAbonos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PanelFactura.Visible = False
    End Sub

    ' Devuelve el número entero para la consulta, o NULL si el texto no es un entero.
    Private Shared Function SqlEntero(ByVal valor As String) As String
        Dim numero As Long
        ' Long.TryParse accepts a leading sign and surrounding spaces, so " 42" gives "42" and
        ' "-3" gives "-3", while "4.5" gives "NULL".
        If Long.TryParse(valor, numero) Then
            Return numero.ToString()
        End If
        Return "NULL"
    End Function

    ' Devuelve el texto solo si consta de dígitos; en otro caso una cadena vacía.
    Private Shared Function SqlDigitos(ByVal valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        For Each caracter As Char In valor
            ' Characters are compared by code, so only ASCII 0 to 9 pass; other Unicode digits
            ' make the result empty.
            If caracter < "0"c OrElse caracter > "9"c Then
                Return ""
            End If
        Next
        Return valor
    End Function

    ' Duplica las comillas simples para usar el texto dentro de una cadena SQL.
    Private Shared Function SqlTexto(ByVal valor As String) As String
        ' Only apostrophes change: "12'30" becomes "12''30", which SQL reads back as one quote
        ' inside a string literal.
        Return Replace(valor, "'", "''")
    End Function

End Class
