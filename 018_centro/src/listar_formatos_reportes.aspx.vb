' Lists the stored report formats in a paged grid and lets the user open one for editing, start a
' new one, or delete one after confirming. On every request, Page_Load refreshes the session
' identifier, checks the user's privilege, and looks up the company name of the registered
' workstation. It then binds the grid on the first load, or runs the deletion on a confirmed
' postback. Each data method opens and closes its own connection from the application-level
' connection string. The format chosen for deletion is held in the CNumFormato text box between
' the confirm prompt and the postback that deletes it.
Imports System.Data.SqlClient

Public Class listar_formatos_reportes
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "
    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Hidden copy of Session("idenvalidar"), written on every load; the next request reads it back
    ''' as "idenvalidar2" to compute the new identifier.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Hidden copy of Session("IDSession"), mirrored through Session("adaptador") in Page_Load.
    ''' </summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumFormato As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CFormato As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocialES As Global.System.Web.UI.WebControls.Label
    Protected WithEvents BtnAlta As Global.System.Web.UI.WebControls.Button
    Protected WithEvents DatosFormatos As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub
#End Region
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Conn As SqlConnection
        Dim cmd As New SqlCommand()

        '*************************Lenguaje*********************************
        Dim Cadena As String = Application("Conexion")

        Try
            ' Both values are recomputed on every request, including postbacks, so the session
            ' identifier and its hidden backup always hold the latest value; any failure sends the
            ' user to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador( _
                CType(Application("Conexion"), String), CType(Session("IDSession"), String), _
                CType(Session("idenvalidar"), String), CType(Request("idenvalidar2"), String), 1)
            'Respaldar Identificador en un elemento ya preparado en VB (PreviousPage.aspx)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + _
                Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        'Código para respaldar el adaptador(IDSession) en hidden (adaptador)
        Try
            ' The workstation lookup below filters on this value, so it must be set before that
            ' query runs.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = CStr(Session("adaptador"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + _
                Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        'código que abre la conexión con la base de datos.
        Try
            Conn = New SqlConnection(Cadena)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                        "Base Datos: " + Application("BD") + ", Servidor: " + _
                        Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        'Checar si el usuario tiene privilegio principal
        Dim ClaseSelvoto_ As New ClassSelvoto
        ' Permiso returns 0 for an error, -1 for no privilege, 1 for access and 2 for a suspended
        ' user. Only case 1 fills the user labels; any value not listed falls through with no
        ' redirect.
        Select Case ClaseSelvoto_.Permiso(CType(Application("Conexion"), String), _
                    CType(Session("idenvalidar"), String), 63)
            Case 0 'Error
                Conn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                            "Base Datos: " + Application("BD") + ", Servidor: " + _
                            Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1 'No tiene permiso principal
                ' These three session messages are shown by the page the user is redirected to.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivos Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Conn.Close()
                Response.Redirect("/radecred/selvoto_operacion.aspx?mensaje=1")
            Case 1 'Permiso de acceso a Formatos Archivos Texto
                LUsuario.Text = ClaseSelvoto_.SobreNombre
                CNumUsuario.Text = CStr(ClaseSelvoto_.NumUsuario)
            Case 2 'Usuario suspendido en todos los sistemas
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                'Reporta Permiso denegado
                Conn.Close()
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        '****************************************************************************************************************
        'Busca la Razón social y el num de centro en virtud del adaptador (esta dado de alta)
        '****************************************************************************************************************
        Dim Datoreader_ As SqlClient.SqlDataReader
        Dim Comando_ As String
        Try
            ' The subquery finds the centre that owns the workstation whose identifier matches the
            ' adaptador value. If no workstation matches, Read returns False, reading RazonSocial
            ' throws, and the Catch sends the user to the workstation registration page.
            Comando_ = "Select NumCentro, RazonSocial From TCentrosSelvoto" _
                + " Where NumCentro = (Select NumCentro From TEstacionesTrabajo" _
                + " Where Identificador = @Identificador )"
            cmd.CommandText = Comando_
            cmd.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
            Datoreader_ = cmd.ExecuteReader
            Datoreader_.Read()
            LRazonSocialES.Text = CType(Datoreader_.Item("RazonSocial"), String)
            Datoreader_.Close()
        Catch
            Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        Finally
            ' This closes the connection opened above on every path; later methods open their own.
            Conn.Close()
        End Try
        ' A first load only fills the grid. On a postback, a deletion runs only when the
        ' confirmation set form field hid_f to "1"; other postbacks, such as paging, are handled
        ' by their event handlers.
        If Not (Page.IsPostBack) Then
            DoDataBind()
        Else
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                EliminarFormato()
            End If
        End If

    End Sub
    Protected Sub DoDataBind()
        Dim Consulta As String
        Dim Conn As SqlConnection
        Dim cmd As New SqlCommand()
        Dim DADatosFormatos As SqlDataAdapter
        Dim DSDatosFormatos As DataSet
        ' Rows with NumFormatoReporte of 0 or less are excluded. The rest are sorted by report
        ' type and then by description.
        Consulta = "Select NumFormatoReporte, Descripcion, TipoReporte" _
            & " From TFormatosReportes" _
            & " Where NumFormatoReporte > 0 " _
            & " Order by TipoReporte, Descripcion"
        '***********************************************************************
        'Abre la Conexión con la Base de Datos
        '***********************************************************************
        Dim Cadena As String = Application("Conexion")
        'código que abre la conexión con la base de datos.
        Try
            Conn = New SqlConnection(Cadena)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                        "Base Datos: " + Application("BD") + ", Servidor: " + _
                        Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            DADatosFormatos = New SqlDataAdapter(Consulta, Conn)
            DSDatosFormatos = New DataSet
            ' The name "TSeriesFact" is only the key shared by Fill and the Tables lookup on the
            ' next line, so both must use the same string.
            DADatosFormatos.Fill(DSDatosFormatos, "TSeriesFact")
            DatosFormatos.DataSource = DSDatosFormatos.Tables("TSeriesFact").DefaultView
            DatosFormatos.DataBind()
        Catch
            ' The query text is passed along with the error description so the error page can show
            ' which statement failed.
            Response.Redirect(Application("PaginaError") + _
                    "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        Finally
            Conn.Close()
        End Try
    End Sub
    Private Sub DatosFormatos_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFormatos.PageIndexChanged
        ' The DataGrid does not keep its rows between requests, so after the page index changes
        ' the data is queried and bound again.
        DatosFormatos.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub
    Private Sub DatosFormatos_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFormatos.EditCommand
        ' The first cell holds the format number, which is passed as the NumFormatoReporte query
        ' value to the editor page; a row whose number is 0 does nothing.
        If e.Item.Cells(0).Text <> 0 Then
            CFormato.Text = e.Item.Cells(1).Text
            Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx?NumFormatoReporte=" + e.Item.Cells(0).Text)
        End If
    End Sub
    Private Sub DatosFormatos_DeleteCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFormatos.DeleteCommand
        ' The number is kept in a text box so it survives the confirmation postback, where
        ' EliminarFormato reads it.
        CNumFormato.Text = e.Item.Cells(0).Text
        ' Answering yes to the prompt is expected to post back with hid_f set to "1", which
        ' Page_Load checks before calling EliminarFormato.
        Mensaje.confirm("¿Estas Seguro de Eliminar el Formato: " + e.Item.Cells(1).Text, "hid_f")
    End Sub
    Protected Sub EliminarFormato()
        Dim ConnS As SqlConnection
        Dim cmdS As New SqlCommand()
        Dim ComandoS As String
        'conectar a BD
        Dim Cadena As String = Application("Conexion")

        Try
            ConnS = New SqlConnection(Cadena)
            ConnS.Open()
            cmdS.Connection = ConnS
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                        "Base Datos: " + Application("BD") + ", Servidor: " + _
                        Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        'Eliminar Columnas de Formato
        Try
            ' Both DELETE statements run as one batch sharing the same parameter. The format's
            ' column rows are removed before the format row itself, so no column rows are left for
            ' a deleted format.
            ComandoS = "Delete TFormatosReportesColumnas Where NumFormatoReporte = @NumFormato" + " Delete TFormatosReportes Where NumFormatoReporte = @NumFormato"
            cmdS.CommandText = ComandoS
            cmdS.Parameters.AddWithValue("@NumFormato", CNumFormato.Text.ToString())
            cmdS.ExecuteNonQuery()
        Catch
            ConnS.Close()
            ' Error code 116 and the batch text are sent to the error page. The connection is
            ' closed first because the redirect skips the Close below.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=116&error=" + _
                        Codificar.QuitarCambioDeLinea(Err.Description, ComandoS))
        End Try
        ConnS.Close()
        ' Leaving edit mode and binding again shows the list without the deleted format.
        DatosFormatos.EditItemIndex = -1
        DoDataBind()
    End Sub
    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' With no NumFormatoReporte in the query string, the editor page opens for a new format,
        ' unlike the edit path.
        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx")
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns the user to the centre's main page.
        Response.Redirect("/centro/selvoto.aspx")
    End Sub
End Class
