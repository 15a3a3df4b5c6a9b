' Manages credit-note series stored in TSeriesNC: lists them with how many notes each already has,
' and lets the user add, edit or delete one, writing every change to TBitacora. Page_Load runs
' first on every request. It stores session identifiers, walks a cascade of permission checks,
' reads a centro row, and then either binds the grid on the first visit or, on a postback carrying
' hid_f = "1", deletes the series chosen earlier. Deletion takes two requests:
' DatosSeries_DeleteCommand stores the key in CNumSerie and asks for confirmation, and a later
' Page_Load calls EliminarSerie. Every data method opens its own connection, runs parameterized
' SQL, logs the change, then calls DoDataBind so the grid shows the new state.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security


Partial Class facturacion_series_notacredito_series_notacredito_configuracion
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before any grid or button handler on each request. The identifiers must be in the
    ''' session before the permission check, which reads Session("idenvalidar").
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try 'Para obtner una cadena de Numeros que sera unica para cada usuario
            Session("CadenaLID") = centro.Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Passes the previous session value and the posted idenvalidar2 field, so the result
            ' can depend on both; the hidden field idenvalidar carries it back on the next
            ' postback.
            Session("idenvalidar") = centro.Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar") 'Identificador de usuario de la forma para el IDSession
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try 'Para obtner una cadena de Numeros que sera unica para la BD
            ' Copies IDSession into Session("adaptador") and mirrors it into the hidden field
            ' adaptador so it round-trips with the form.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador") 'Identificador de usuario de la forma para el IDSession
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'Permiso de Acceso a la Task Force
        Dim Selvoto As New centro.ClassSelvoto()
        ' Permission cascade over codes 73, 75, 77 and 79: 1 grants access and fills the user
        ' labels, 2 means suspended, 0 goes to the error page, and -1 moves on to the next code.
        ' Example: 73 gives -1 and 75 gives 1, so access is granted. Only when all four return -1
        ' is the "no privileges" message shown. CNumUsuario filled here is the NumUsuario later
        ' written to TBitacora.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 73)
            Case Is = 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case Is = -1
                Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 75)
                    Case Is = 0
                        Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case Is = -1
                        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
                            Case Is = 0
                                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
                            Case Is = -1
                                Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 79)
                                    Case Is = 0
                                        Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
                                    Case Is = -1
                                        ' The four mensaje session values are the text
                                        ' selvoto.aspx?mensaje=1 is redirected to with.
                                        Session("mensaje1") = "Usuario no tiene Privilegios"
                                        Session("mensaje2") = "Privilegio Denegado: Series de Facturas"
                                        Session("mensaje3") = "Opcion: Facturacion de Contado, Debito, Credito, Rapida"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                                    Case Is = 1
                                        LUsuario.Text = Selvoto.SobreNombre
                                        CNumUsuario.Text = Selvoto.NumUsuario
                                    Case Is = 2
                                        Session("mensaje1") = "Usuario Suspendido"
                                        Session("mensaje2") = "Pongase en Contacto con"
                                        Session("mensaje3") = "el Administrador del Sistema"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                                End Select
                            Case Is = 1
                                LUsuario.Text = Selvoto.SobreNombre
                                CNumUsuario.Text = Selvoto.NumUsuario
                            Case Is = 2
                                Session("mensaje1") = "Usuario Suspendido"
                                Session("mensaje2") = "Pongase en Contacto con"
                                Session("mensaje3") = "el Administrador del Sistema"
                                Session("mensaje4") = ""
                                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                        End Select
                    Case Is = 1
                        LUsuario.Text = Selvoto.SobreNombre
                        CNumUsuario.Text = Selvoto.NumUsuario
                    Case Is = 2
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Session("mensaje4") = ""
                        Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                End Select
            Case Is = 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = Selvoto.NumUsuario
            Case Is = 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' This connection serves only the centro lookup below and is closed at the end of
        ' Page_Load.
        Dim Con As SqlClient.SqlConnection = Nothing
        Dim Cmm As New SqlClient.SqlCommand()
        Dim Dr As SqlClient.SqlDataReader = Nothing
        Dim Sql As String = ""
        Dim ConexionString As String = Application("Conexion")

        Try
            Con = New SqlClient.SqlConnection(ConexionString)
            Con.Open()
            Cmm.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Only the first row read is used to fill CNumEs and LRazonSocialES.
            Sql = "Select NumCentro, RazonSocial From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
            Cmm.CommandText = Sql
            Dr = Cmm.ExecuteReader()
            ' When the query returns no row, Read returns False and reading Dr("NumCentro")
            ' throws, so the Catch sends the user to the workstation registration page.
            Dr.Read()

            CNumEs.Text = Dr("NumCentro")
            LRazonSocialES.Text = Dr("RazonSocial")

            Dr.Close()

        Catch
            Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        End Try

        ' Setup and the initial bind happen only on the first visit; postbacks rely on the grid's
        ' event handlers to rebind.
        If Page.IsPostBack = False Then

            ' With FacturacionElectronica = "0" new series cannot be added, since credit notes
            ' here can only be electronic.
            If Session("FacturacionElectronica") = "0" Then
                BtnAlta.Enabled = False
                lblMensaje.Text = "NO TIENE CONFIGURADO USAR SERIES ELECTRONICAS, LAS NOTAS DE CREDITO SOLO PUEDEN SER ELECTRONICAS"
            End If

            If Session("MetodoFacturacionE") = "BUZONFISCAL" Then
                ' Under BUZONFISCAL the CADISA entry is taken out of the method list, so a new
                ' series cannot be created with it.
                CMetodoFacturacionE.Items.RemoveAt(CMetodoFacturacionE.Items.IndexOf(CMetodoFacturacionE.Items.FindByText("CADISA")))
            End If

            DoDataBind(False, 0)
        Else
            ' hid_f = "1" is the confirmation answer to the question raised in
            ' DatosSeries_DeleteCommand.
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                ' Relies on CNumSerie and CSerie still holding the values
                ' DatosSeries_DeleteCommand wrote on the earlier request.
                EliminarSerie()
            End If

        End If

        Con.Close()
        Con = Nothing

    End Sub

#Region "Funciones Generales"

    ''' <summary>
    ''' Reloads every series from the database on each call and binds it to DatosSeriesNC. The
    ''' grid's current page and edit row, set by the callers beforehand, decide what is rendered.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Editar As Boolean, ByVal NumItemEditar As Integer)
        Dim Con As SqlClient.SqlConnection = Nothing
        Dim Cmm As New SqlClient.SqlCommand()
        Dim Da As SqlClient.SqlDataAdapter = Nothing
        Dim Dts As DataSet
        Dim Indice As Integer
        Dim Dr As SqlClient.SqlDataReader = Nothing
        Dim Sql As String
        Dim ConexionString As String = Application("Conexion")
        Sql = ""

        Try
            Con = New SqlClient.SqlConnection(ConexionString)
            Con.Open()
            Cmm.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' SerieElectronica is built as text: SerieBF " A " with method "M" gives SI 'A' M.
            ' NotasCredito counts the TNotasCredito rows pointing at each series through a
            ' correlated subquery. Rows are sorted by series and then by number.
            Sql = "Select NumSerieNC, NumNCSerie, SerieElectronica= 'SI '''+LTrim(RTrim(SerieBF))+''' '+LTrim(RTrim(MetodoFacturacionE))+'', SerieBF = LTrim(RTrim(SerieBF)), NotasCredito=isnull((Select Count(*) From TNotasCredito Where NumSerieNC = TSeriesNC.NumSerieNC), 0) " & _
                  "From TSeriesNC " & _
                  " Order by SerieBF, NumNCSerie"

            Da = New SqlClient.SqlDataAdapter(Sql, Con)
            Dts = New DataSet()
            Da.Fill(Dts, "TSeriesNC")

            ' Binding the DefaultView keeps the Order by of the query.
            DatosSeriesNC.DataSource = Dts.Tables("TSeriesNC").DefaultView

            DatosSeriesNC.DataBind()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))

        Finally
            Con.Close()
            Con = Nothing
        End Try

        ' Disables column 5 in each row whose column 6 (the note count) is above zero. Example: a
        ' count of 3 disables it, while 0 leaves it enabled. Text that CInt cannot convert throws
        ' inside the Try, and that row is skipped untouched.
        For Indice = 0 To DatosSeriesNC.Items.Count() - 1
            Try
                If CInt(DatosSeriesNC.Items(Indice).Cells(6).Text) > 0 Then
                    DatosSeriesNC.Items(Indice).Cells(5).Enabled = False
                End If
            Catch ex As Exception
            End Try
        Next Indice

    End Sub

    ''' <summary>
    ''' A DataGrid only changes page when it is rebound, so the new index is set before DoDataBind.
    ''' </summary>
    Private Sub DatosSeries_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosSeriesNC.PageIndexChanged
        DatosSeriesNC.CurrentPageIndex = e.NewPageIndex
        DoDataBind(False, 0)
    End Sub

    ''' <summary>
    ''' Setting EditItemIndex before rebinding renders that row with the CSerieBF and CNumNCSerie
    ''' text boxes that DatosSeries_UpdateCommand reads.
    ''' </summary>
    Private Sub DatosSeries_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosSeriesNC.EditCommand
        DatosSeriesNC.EditItemIndex = e.Item.ItemIndex
        DoDataBind(True, e.Item.ItemIndex)
    End Sub

    Private Sub DatosSeries_CancelCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosSeriesNC.CancelCommand
        ' -1 leaves edit mode, so every row is rendered read-only after the rebind.
        DatosSeriesNC.EditItemIndex = -1
        DoDataBind(False, 0)
    End Sub

    ''' <summary>
    ''' Saves the edited series number and number of the row being edited; MetodoFacturacionE is not
    ''' touched here. Then it logs the change and returns the grid to read-only.
    ''' </summary>
    Private Sub DatosSeries_UpdateCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosSeriesNC.UpdateCommand
        Dim Con As SqlClient.SqlConnection = Nothing
        Dim Cmm As New SqlClient.SqlCommand()
        Dim ConexionString As String = Application("Conexion")
        Dim Sql As String = ""

        Try
            Con = New SqlClient.SqlConnection(ConexionString)
            Con.Open()
            Cmm.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Sql = "Update TSeriesNC Set SerieBF = @SerieBF,NumNCSerie = @NumNCSerie Where NumSerieNC = @NumSerieNC"
            Cmm.Parameters.Clear()
            ' SerieBF is trimmed before saving; the log text below uses the untrimmed text.
            Cmm.Parameters.AddWithValue("@SerieBF", Trim(CType(e.Item.FindControl("CSerieBF"), System.Web.UI.WebControls.TextBox).Text))
            Cmm.Parameters.AddWithValue("@NumNCSerie", CType(e.Item.FindControl("CNumNCSerie"), System.Web.UI.WebControls.TextBox).Text)
            ' Cells(0) must hold NumSerieNC, the row key; reordering grid columns would update the
            ' wrong row or fail.
            Cmm.Parameters.AddWithValue("@NumSerieNC", e.Item.Cells(0).Text)
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=116&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        Try ' Se coloca en un Bitacora
            Sql = "Insert Into TBitacora (NumUsuario, Descripcion) Values (@NumUsuario, @Descripcion)"
            Cmm.Parameters.Clear()
            Cmm.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' Series and number are joined with no separator: "A" and "100" are logged as A100.
            Cmm.Parameters.AddWithValue("@Descripcion", "Actualizacion de Serie de Notas de Credito: " & CType(e.Item.FindControl("CSerieBF"), System.Web.UI.WebControls.TextBox).Text & CType(e.Item.FindControl("CNumNCSerie"), System.Web.UI.WebControls.TextBox).Text)
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=" & "Actualizacion de Serie: " & CType(e.Item.FindControl("CSerieBF"), System.Web.UI.WebControls.TextBox).Text & CType(e.Item.FindControl("CNumNCSerie"), System.Web.UI.WebControls.TextBox).Text & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Con.Close()
            Con = Nothing
        End Try

        DatosSeriesNC.EditItemIndex = -1
        DoDataBind(False, 0)

    End Sub

    ''' <summary>
    ''' Nothing is deleted here. The displayed series text and key are kept in CSerie and CNumSerie,
    ''' and a confirmation is requested through the hidden field hid_f, which a later Page_Load
    ''' checks.
    ''' </summary>
    Private Sub DatosSeries_DeleteCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosSeriesNC.DeleteCommand
        ' CSerie keeps a readable label like "A 100" for the log entry EliminarSerie writes.
        CSerie.Text = CType(e.Item.FindControl("LSerieBF"), System.Web.UI.WebControls.Label).Text & " " & CType(e.Item.FindControl("LNumNCSerie"), System.Web.UI.WebControls.Label).Text
        CNumSerie.Text = e.Item.Cells(0).Text
        Mensaje.confirm("¿Estas Seguro de Eliminar la Serie de Notas de Credito: " & CType(e.Item.FindControl("LSerieBF"), System.Web.UI.WebControls.Label).Text & " " & CType(e.Item.FindControl("LNumNCSerie"), System.Web.UI.WebControls.Label).Text & "?", "hid_f")
    End Sub

    ''' <summary>
    ''' Deletes the series whose key DatosSeries_DeleteCommand left in CNumSerie, logs it using
    ''' CSerie, and rebinds.
    ''' </summary>
    Protected Sub EliminarSerie()
        Dim Con As SqlClient.SqlConnection = Nothing
        Dim Cmm As New SqlClient.SqlCommand()
        Dim ConexionString As String = Application("Conexion")
        Dim Sql As String = ""

        Try
            Con = New SqlClient.SqlConnection(ConexionString)
            Con.Open()
            Cmm.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' The row is removed by key alone; TNotasCredito rows are not checked in this
            ' statement.
            Sql = "Delete TSeriesNC Where NumSerieNC = @NumSerieNC"
            Cmm.Parameters.Clear()
            Cmm.Parameters.AddWithValue("@NumSerieNC", CNumSerie.Text.ToString)
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=116&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        Try ' Se coloca en un Bitacora
            Sql = "Insert Into TBitacora (NumUsuario, Descripcion) Values (@NumUsuario, @Descripcion)"
            Cmm.Parameters.Clear()
            Cmm.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Cmm.Parameters.AddWithValue("@Descripcion", "Eliminacion de Serie NC: " & CSerie.Text)
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=" & "Eliminacion de Serie: " & CSerie.Text & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Con.Close()
            Con = Nothing
        End Try

        ' Clears any edit row so the rebind after removal shows the list read-only.
        DatosSeriesNC.EditItemIndex = -1
        DoDataBind(False, 0)

    End Sub

    ''' <summary>
    ''' Inserts a new series from CNumNCNueva, CSerieBF and the chosen method, reads its new
    ''' identity, logs the insert, and rebinds.
    ''' </summary>
    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        Dim Con As SqlClient.SqlConnection = Nothing
        Dim Cmm As New SqlClient.SqlCommand()
        Dim CveID As Integer
        Dim Dr As SqlClient.SqlDataReader = Nothing
        Dim ConexionString As String = Application("Conexion")
        Dim Sql As String = ""

        Try
            Con = New SqlClient.SqlConnection(ConexionString)
            Con.Open()
            Cmm.Connection = Con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Sql = "Insert Into TSeriesNC (NumNCSerie, SerieBF, MetodoFacturacionE) Values (@NumNCSerie, @SerieBF, @MetodoFacturacionE)"
            Cmm.Parameters.Clear()
            Cmm.Parameters.AddWithValue("@NumNCSerie", CNumNCNueva.Text)
            Cmm.Parameters.AddWithValue("@SerieBF", CSerieBF.Text)
            ' Stores the Value of the selected list item, which can differ from the text shown.
            Cmm.Parameters.AddWithValue("@MetodoFacturacionE", CMetodoFacturacionE.SelectedItem.Value.ToString())
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=116&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        Try 'Se le asigna un Numero a la nueva Serie, la CveID de la BD
            ' @@IDENTITY is scoped to the session, so it must run on the same open connection as
            ' the insert. It returns the last identity made in that session on any table,
            ' including one filled by a trigger. The insert's parameters are still attached but
            ' unused by this query.
            Cmm.CommandText = "Select @@IDENTITY as ident"
            Dr = Cmm.ExecuteReader()
            Dr.Read()
            ' Read must succeed before Dr("ident") is read; otherwise the access throws and the
            ' Catch redirects with error 1001.
            CveID = Dr("ident")
            Dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1001&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        Try 'Se coloca en una Bitacora
            Sql = "Insert Into TBitacora (NumUsuario, Descripcion) Values (@NumUsuario, @Descripcion)"
            Cmm.Parameters.Clear()
            Cmm.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' Logged as series followed by number with no separator, as in the update log.
            Cmm.Parameters.AddWithValue("@Descripcion", "Alta de Serie Notas Credito: " & CSerieBF.Text & CNumNCNueva.Text)
            Cmm.CommandText = Sql
            Cmm.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=" & "Alta de Serie: " & CSerieBF.Text & CNumNCNueva.Text & "&error=" & centro.Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Con.Close()
            Con = Nothing
        End Try

        ' Rebinding shows the new series in its sorted place in the grid.
        DatosSeriesNC.EditItemIndex = -1
        DoDataBind(False, 0)

    End Sub

    ''' <summary>
    ''' Leaves the page for the main selvoto.aspx menu without saving anything.
    ''' </summary>
    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect("/centro/selvoto.aspx")
    End Sub

#End Region

End Class
