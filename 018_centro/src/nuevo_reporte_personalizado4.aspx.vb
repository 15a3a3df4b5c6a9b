' Lets a user edit the layout settings of the columns in one stored report format: widths and
' start positions for character columns, widths and decimals for numeric columns, and date/time
' patterns for date columns. On the first request, Page_Load checks the session and permissions,
' then reads the format's description and three filtered column lists from
' TFormatosReportesColumnas into three grids, copying the values into each row's text boxes.
' BtnAceptar_Click later walks the same grids, whose rows come back from view state on postback,
' and writes each row's edited values back by NumColumnaReporte. Any failure redirects to the
' application's error page with a code and the error text; success moves on to
' nuevo_reporte_personalizado7.aspx.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class nuevo_reporte_personalizado4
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
    ''' Runs on every request, postbacks included, so the identity refresh and permission check
    ''' happen before any button handler runs; the database load happens only on the first request
    ''' and only when a format number was supplied.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Both identifier calls share one Try, so if either one throws, the user goes to the
            ' error page with err=1100 and back=-1.
            Session.Item("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session.Item("idenvalidar") = Identificador.ObtenerIdentificador(Application.Item("Conexion"), Session.Item("IDSession"), Session.Item("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session.Item("idenvalidar")
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' The format number is read from the request on every load; an empty value skips the
        ' initial database load below.
        CNumFormatoReporte.Text = Request.Item("NumFormatoReporte")

        Dim SELVOTO As New ClassSelvoto

        ' Permiso returns a status that picks the branch: 0 sends the user to the error page with
        ' the database and server names, -1 and 2 store three message lines in session for
        ' selvoto.aspx, and 1 shows SobreNombre and NumUsuario. Any other value falls through with
        ' nothing set.
        Select Case SELVOTO.Permiso(Application.Item("Conexion"), Session.Item("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session.Item("mensaje1") = "Usuario no tiene Privilegios"
                Session.Item("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session.Item("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                LUsuario.Text = SELVOTO.SobreNombre
                ' CNumUsuario is later sent as ref when the format lookup fails.
                CNumUsuario.Text = SELVOTO.NumUsuario
            Case 2
                Session.Item("mensaje1") = "Usuario Suspendido"
                Session.Item("mensaje2") = "Pongase en Contacto con"
                Session.Item("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select


        If Not Page.IsPostBack And CNumFormatoReporte.Text <> "" Then

            Dim Cmd As New SqlClient.SqlCommand
            Dim Dr As SqlClient.SqlDataReader
            Dim cDatosResult As String
            Dim Cn1 As SqlClient.SqlConnection
            Dim i As Integer
            Dim str1 As String = Application.Item("Conexion")

            ' Failing to open the connection redirects with err=0, the same code used when Permiso
            ' returns 0.
            Try
                Cn1 = New SqlClient.SqlConnection(str1)
                Cn1.Open()
                Cmd.Connection = Cn1
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                cDatosResult = "Select	NumFormatoReporte, Descripcion, Detallado From TFormatosReportes Where NumFormatoReporte = @NumFormatoReporte"
                Cmd.CommandText = cDatosResult
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Dr = Cmd.ExecuteReader()
                ' Only the first row that matches the format number is read, and Descripcion is
                ' trimmed before it is displayed.
                Dr.Read()
                CDescripcion.Text = Trim(Dr.Item("Descripcion"))
                ' Any Detallado value other than "1" unchecks ChkDetallado; for "1" the box keeps
                ' whatever state the markup gives it.
                If Dr.Item("Detallado") <> "1" Then
                    ChkDetallado.Checked = False
                End If
                Dr.Close()
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=164&ref=" + CNumUsuario.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cDatosResult))
            End Try


            Try
                ' Lists only columns with TipoDato 'Char' and Reporteada = 1, in OrdenColumna
                ' order; Campo joins trimmed Tabla and Columna with a dot, so ' T1 ' and 'C2 '
                ' give 'T1.C2'.
                cDatosResult = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), Tamano, PosicionInicial FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Char'  and Reporteada = 1  Order By OrdenColumna"
                Cmd.CommandText = cDatosResult
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Dr = Cmd.ExecuteReader()
                ' The reader is bound directly and DataBind consumes it, so it is closed only
                ' after binding, in Finally.
                DatosColumnasChar.DataSource = Dr
                DatosColumnasChar.DataBind()
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cDatosResult))
            Finally
                Dr.Close()
            End Try

            ' Copies the bound values into the editable text boxes: cell 2 is taken as Tamano and
            ' cell 3 as PosicionInicial, following the SELECT's column order, so the query and the
            ' grid columns must be reordered together.
            For i = 0 To DatosColumnasChar.Items.Count - 1
                CType(DatosColumnasChar.Items(i).FindControl("CTamano"), TextBox).Text = DatosColumnasChar.Items(i).Cells(2).Text
                CType(DatosColumnasChar.Items(i).FindControl("CPosicionInicial"), TextBox).Text = DatosColumnasChar.Items(i).Cells(3).Text
            Next


            Try
                ' Same pattern for 'Float' columns, with Decimales in place of PosicionInicial.
                cDatosResult = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), Tamano, Decimales FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Float'  and Reporteada = 1  Order By OrdenColumna"
                Cmd.CommandText = cDatosResult
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Dr = Cmd.ExecuteReader()
                DatosColumnasFloat.DataSource = Dr
                DatosColumnasFloat.DataBind()
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cDatosResult))
            Finally
                Dr.Close()
            End Try

            For i = 0 To DatosColumnasFloat.Items.Count - 1
                CType(DatosColumnasFloat.Items(i).FindControl("CTamano"), TextBox).Text = DatosColumnasFloat.Items(i).Cells(2).Text
                CType(DatosColumnasFloat.Items(i).FindControl("CDecimales"), TextBox).Text = DatosColumnasFloat.Items(i).Cells(3).Text
            Next

            Try
                ' Datetime columns carry only FormatoDateTime, so the third cell (index 2) of
                ' their grid holds the pattern.
                cDatosResult = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), FormatoDateTime FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Datetime'  and Reporteada = 1  Order By OrdenColumna"
                Cmd.CommandText = cDatosResult
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Dr = Cmd.ExecuteReader()
                DatosColumnasDateTime.DataSource = Dr
                DatosColumnasDateTime.DataBind()
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cDatosResult))
            Finally
                Dr.Close()
            End Try
            ' The connection is closed only after all three readers are done, because they share
            ' Cmd and Cn1.
            Cn1.Close()

            For i = 0 To DatosColumnasDateTime.Items.Count - 1
                ' A DataGrid cell renders an empty value as "&nbsp;", so both a blank cell and
                ' "&nbsp;" get the default pattern dd/MM/yyyy HH:mm; any other pattern is trimmed
                ' and kept.
                If Trim(DatosColumnasDateTime.Items(i).Cells(2).Text) = "" Or DatosColumnasDateTime.Items(i).Cells(2).Text = "&nbsp;" Then
                    CType(DatosColumnasDateTime.Items(i).FindControl("CFormatoDateTime"), TextBox).Text = "dd/MM/yyyy HH:mm"
                Else
                    CType(DatosColumnasDateTime.Items(i).FindControl("CFormatoDateTime"), TextBox).Text = Trim(DatosColumnasDateTime.Items(i).Cells(2).Text)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Runs on postback after Page_Load; the grids still hold their rows from view state, because
    ''' Page_Load binds them only on the first request. Each row is updated on its own over one open
    ''' connection with no transaction, so a failure partway through leaves the earlier rows already
    ''' saved.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim Cmd As New SqlClient.SqlCommand
        Dim Cn1 As SqlClient.SqlConnection
        Dim str1 As String = Application.Item("Conexion")

        Try
            Cn1 = New SqlClient.SqlConnection(str1)
            Cn1.Open()
            Cmd.Connection = Cn1
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim i As Integer
        Dim Tamano As Integer
        Dim Decimales As Integer
        Dim FormatoDateTime As String
        Dim PosicionInicial As Integer
        Dim cModificar As String

        For i = 0 To DatosColumnasChar.Items.Count - 1
            ' The text box text converts implicitly to Integer, so "12" gives 12.
            Tamano = CType(DatosColumnasChar.Items(i).FindControl("CTamano"), TextBox).Text
            PosicionInicial = CType(DatosColumnasChar.Items(i).FindControl("CPosicionInicial"), TextBox).Text
            Try
                ' Sizes and start positions go into the statement text as integers, while the row
                ' key from cell 0 (NumColumnaReporte) is bound as @NumColumnaReporte.
                cModificar = "Update TFormatosReportesColumnas Set Tamano = " & Tamano.ToString & ", PosicionInicial = " & PosicionInicial.ToString & " Where NumColumnaReporte = @NumColumnaReporte"
                Cmd.CommandText = cModificar
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasChar.Items(i).Cells(0).Text)
                Cmd.ExecuteNonQuery()
            Catch
                ' The connection is closed here because Response.Redirect ends the request, so the
                ' Close after the loops would not run.
                Cn1.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cModificar))
            End Try
        Next

        For i = 0 To DatosColumnasFloat.Items.Count - 1
            Tamano = CType(DatosColumnasFloat.Items(i).FindControl("CTamano"), TextBox).Text
            Decimales = CType(DatosColumnasFloat.Items(i).FindControl("CDecimales"), TextBox).Text
            Try
                ' Float rows update only Tamano and Decimales; their PosicionInicial is left
                ' unchanged.
                cModificar = "Update TFormatosReportesColumnas Set Tamano = " & Tamano.ToString & ", Decimales = " & Decimales.ToString & " Where NumColumnaReporte = @NumColumnaReporte"
                Cmd.CommandText = cModificar
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasFloat.Items(i).Cells(0).Text)
                Cmd.ExecuteNonQuery()
            Catch
                Cn1.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cModificar))
            End Try
        Next

        For i = 0 To DatosColumnasDateTime.Items.Count - 1
            FormatoDateTime = CType(DatosColumnasDateTime.Items(i).FindControl("CFormatoDateTime"), TextBox).Text
            Try
                ' Both the pattern and the row key are bound as parameters; an empty text box
                ' stores an empty string, which Page_Load later shows as the default pattern.
                cModificar = "Update TFormatosReportesColumnas Set FormatoDateTime = @FormatoDateTime  Where NumColumnaReporte = @NumColumnaReporte"
                Cmd.CommandText = cModificar
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@FormatoDateTime", FormatoDateTime.ToString)
                Cmd.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasDateTime.Items(i).Cells(0).Text)
                Cmd.ExecuteNonQuery()
            Catch
                Cn1.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cModificar))
            End Try
        Next
        Cn1.Close()

        ' Reached only if every update succeeded, since each failure redirects to the error page
        ' first; the same format number is passed on in the query string.
        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado7.aspx?NumFormatoReporte=" & CNumFormatoReporte.Text)

    End Sub
End Class
