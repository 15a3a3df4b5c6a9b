' Code-behind for a web form where a user picks one of many report types, fills in that report's
' filters and opens the result in a new browser window; the monthly FE option instead writes a
' text file on the server and offers it for download. Page_Load resolves the session identity and
' checks permission 59. On the first request only, it fills the station, series and user lists and
' seeds the date boxes from the session. TipoReporte_SelectedIndexChanged shows just the panels
' the chosen report needs. The grid handlers with DoDataBind, DoDataBindEmp and DoDataBindCondVehi
' let the user choose a user, or a company followed by its drivers and vehicles. BtnAceptar_Click
' reads every panel, turns the choices into query-string values and routes them by report number,
' while panel visibility, the id text boxes and two labels carry state between postbacks.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web
Imports System.IO
''' <summary>
''' Page class whose event handlers are bound through Handles clauses, so each button, list or grid
''' event arrives here as a postback after Page_Load has already run for that request.
''' </summary>
Public Class reportes_gasolinera
    Inherits System.Web.UI.Page


    Protected WithEvents Mensaje As BunnyBear.msgBox
    ''' <summary>
    ''' Hidden field that echoes the session identifier to the browser; Page_Load rewrites it on
    ''' every request with the value it has just resolved.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Hidden field holding a copy of Session("IDSession"); the same value is the workstation
    ''' identifier used to look up the current center.
    ''' </summary>
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the center number read on first load; BtnAceptar_Click appends it to every report URL
    ''' as NumCentro.
    ''' </summary>
    Protected WithEvents CNumCentro As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Receives the user number chosen in the DatosUsuario grid; only report 3 sends it, as
    ''' NumUsuario.
    ''' </summary>
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Receives the company number chosen in the DatosEmpresa grid; "0" means no company and is
    ''' turned into an empty NumEmpresa parameter for the Bitacora report.
    ''' </summary>
    Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocialCentro As System.Web.UI.WebControls.Label
    Protected WithEvents LSiglasCentro As System.Web.UI.WebControls.Label
    Protected WithEvents LRFCCentro As System.Web.UI.WebControls.Label
    Protected WithEvents LDatosUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents LNombre As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarUsuario As System.Web.UI.WebControls.Button
    Protected WithEvents LSobreNombre As System.Web.UI.WebControls.Label
    Protected WithEvents PanelDatosUsuario As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Report selector; the item values are the numeric codes matched by the Select Case blocks in
    ''' TipoReporte_SelectedIndexChanged, BtnAceptar_Click, BtnCambiarUsuario_Click,
    ''' ChkDesglosado_CheckedChanged and ChkDetallado_CheckedChanged.
    ''' </summary>
    Protected WithEvents TipoReporte As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents CFechaInicial As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraInicial As System.Web.UI.WebControls.TextBox
    Protected WithEvents CFechaFinal As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraFinal As System.Web.UI.WebControls.TextBox
    Protected WithEvents VFechaInicial As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VHoraInicial As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFechaInicial As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REHoraInicial As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents VFechaFinal As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VHoraFinal As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFechaFinal As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REHoraFinal As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents PanelFechas As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Company-type checklist; BtnAceptar_Click joins the selected values into the TipoEmpresa
    ''' parameter and refuses to continue when none is selected.
    ''' </summary>
    Protected WithEvents CTipoEmpresa As System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents CTipoEmpresa2 As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents PanelTipoEmpresa As System.Web.UI.WebControls.Panel
    Protected WithEvents CEmpresaInicial As System.Web.UI.WebControls.TextBox
    Protected WithEvents REEmpresaInicial As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CEmpresaFinal As System.Web.UI.WebControls.TextBox
    Protected WithEvents REEmpresaFinal As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents PanelIntervaloEmpresas As System.Web.UI.WebControls.Panel
    Protected WithEvents CFechaHasta As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraHasta As System.Web.UI.WebControls.TextBox
    Protected WithEvents REFechaHasta As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REHoraHasta As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents VHoraHasta As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VFechaHasta As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PanelRelacionCredito As System.Web.UI.WebControls.Panel
    Protected WithEvents RadioBitacora As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents CNumConductor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents CNumVehiculo As System.Web.UI.WebControls.DropDownList
    Protected WithEvents PanelCondVehi As System.Web.UI.WebControls.Panel
    Protected WithEvents PanelBitacora As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Available users, filled on first load with two extra entries on top; the chosen users reach
    ''' BtnAceptar_Click as the raw form field named UsuariosAut, not through this control.
    ''' </summary>
    Protected WithEvents UsuariosDisp As System.Web.UI.WebControls.ListBox
    Protected WithEvents UsuariosAut As System.Web.UI.WebControls.ListBox
    Protected WithEvents Requiredfieldvalidator2 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PanelUsuarios As System.Web.UI.WebControls.Panel
    Protected WithEvents ChkDetallado As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PanelDetallado As System.Web.UI.WebControls.Panel
    Protected WithEvents ChkPendienteFacturar As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PanelPendienteFacturar As System.Web.UI.WebControls.Panel
    Protected WithEvents ChkAgrupadoMes As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PanelAgrupadoMes As System.Web.UI.WebControls.Panel
    Protected WithEvents chkAgruparFacturasPorMes As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PanelAgruparFacturasPorMes As System.Web.UI.WebControls.Panel
    Protected WithEvents ChkDesglosado As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PanelDesglosado As System.Web.UI.WebControls.Panel
    Protected WithEvents chkAgregarFechaExtra As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CFechaInicialF As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraInicialF As System.Web.UI.WebControls.TextBox
    Protected WithEvents CFechaFinalF As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraFinalF As System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RequiredFieldValidator3 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Comparevalidator1 As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents RegularExpressionValidator1 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents RequiredFieldValidator4 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RequiredFieldValidator5 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Comparevalidator2 As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents RegularExpressionValidator2 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents PanelFechasExtra As System.Web.UI.WebControls.Panel
    Protected WithEvents PanelFiltroFechasExtra As System.Web.UI.WebControls.Panel
    Protected WithEvents SeriesDisp As System.Web.UI.WebControls.ListBox
    ''' <summary>
    ''' Chosen invoice series; BtnAceptar_Click reads them from the raw form field named SeriesAut
    ''' and sends them as the Series parameter for reports 5 and 7.
    ''' </summary>
    Protected WithEvents SeriesAut As System.Web.UI.WebControls.ListBox
    Protected WithEvents Requiredfieldvalidator6 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PanelSeries As System.Web.UI.WebControls.Panel
    Protected WithEvents CSiglas As System.Web.UI.WebControls.TextBox
    Protected WithEvents RSiglas As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VSiglas As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents PanelSiglas As System.Web.UI.WebControls.Panel
    Protected WithEvents RIntervalosGraficos As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RAgrupadoGraficos As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RGraficaGraficos As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents PanelGraficos As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Month list for the FE report; its selected index is set to last month on first load, so the
    ''' list must hold the months in calendar order starting with January at index 0.
    ''' </summary>
    Protected WithEvents ddMesFE As System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddAnoFE As System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnDescargarArchivo As System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Keeps the full server path of the generated FE file; because a label's text lives in view
    ''' state, the value survives until the download button posts back.
    ''' </summary>
    Protected WithEvents lblArchivoTXT As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Keeps the bare FE file name, which the download handler sends as the attachment file name.
    ''' </summary>
    Protected WithEvents lblArchivoTXT0 As System.Web.UI.WebControls.Label
    Protected WithEvents lblEjecutar As System.Web.UI.WebControls.Label
    Protected WithEvents PanelFE As System.Web.UI.WebControls.Panel
    Protected WithEvents RadioOrdenCartera As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents PanelOrdenCartera As System.Web.UI.WebControls.Panel
    Protected WithEvents CNumEs As System.Web.UI.WebControls.DropDownList
    Protected WithEvents PanelEstacion As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Station checklist; on first load its top entry is a fixed "SIN ESTACION" item with value 0,
    ''' and stations whose option flag is set come preselected.
    ''' </summary>
    Protected WithEvents CNumEsEs As System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents PanelEstaciones As System.Web.UI.WebControls.Panel
    Protected WithEvents RadioPagosEstaciones As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents PanelPagosEstaciones As System.Web.UI.WebControls.Panel
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents PanelTipoReporte As System.Web.UI.WebControls.Panel
    Protected WithEvents CBusqueda2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnLeer As System.Web.UI.WebControls.Button
    Protected WithEvents BtnBuscar As System.Web.UI.WebControls.Button
    Protected WithEvents DatosUsuario As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnRegresar As System.Web.UI.WebControls.Button
    Protected WithEvents PanelUsuario As System.Web.UI.WebControls.Panel
    Protected WithEvents CBusquedaEmp As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscarEmp As System.Web.UI.WebControls.Button
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnRegresar2 As System.Web.UI.WebControls.Button
    Protected WithEvents PanelEmpresas As System.Web.UI.WebControls.Panel
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents IntervaloEmpresas As System.Web.UI.WebControls.Panel
    Protected WithEvents CompareFechas As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents VHora As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFecha As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REHFinal As System.Web.UI.WebControls.RegularExpressionValidator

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
    ''' Runs on every request, postbacks included. It resolves identity and permission first, opens
    ''' a connection, fills the lists and defaults only on the first request, and always copies the
    ''' date boxes back into the session. Each failure in identity, connection or data loading sends
    ''' the browser to the application error page. The permission cases for no privilege and
    ''' suspended user send it to the selvoto page with session messages.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Lee la identidad del usuario
        Try
            ' Both calls go to Identificador. The second receives the previous session value and
            ' the posted idenvalidar2 field, and its result replaces Session("idenvalidar"), which
            ' the permission check below depends on.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)

            idenvalidar.Value = Session("idenvalidar")

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        'Obtiene el sitio actual
        Try
            ' The session id is reused as the adapter value; the first-load center query later
            ' binds it as @Identificador.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        'Abre la conexion con la base de datos
        Dim cmd As New SqlCommand
        ' This connection serves every first-load query in sequence, so each reader must be closed
        ' before the next ExecuteReader. On postbacks the connection is opened only to be closed
        ' again further down.
        Dim ConnStr As String = Application("Conexion")
        Dim sql As String
        Dim Conn As SqlConnection
        Dim dr As SqlDataReader

        Try
            Conn = New SqlConnection(ConnStr)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim claseSelvoto As New ClassSelvoto
        ' Permission number 59 is checked with the identity just stored in the session. Code 1
        ' lets the page continue and shows the user's nickname. Codes 0, -1 and 2 redirect away.
        ' Any other return value falls through and the page renders normally.
        Select Case claseSelvoto.Permiso(CStr(Application("Conexion")), CStr(Session("idenvalidar")), 59)
            Case 0 'Error en base de datos
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1 ' No tiene privilegio
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Reportes Gasolinera"
                Session("mensaje3") = "Opcion: Reportes Gasolinera"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Puede hacer ABC
                LUsuario.Text = claseSelvoto.SobreNombre
            Case 2 'El usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


        ' List filling and date defaults happen only on the first request; on postbacks the
        ' controls keep their contents through view state, so re-binding here would discard the
        ' user's selections.
        If Not Page.IsPostBack Then
            Dim x As Integer
            Dim Fecha As Date

            ' Fecha is one month before now, so in January it lands in December of the previous
            ' year. The year list then holds that year and the five before it, newest first: for a
            ' Fecha year Y the items are Y, Y-1, ..., Y-5.
            Fecha = DateAdd(DateInterval.Month, -1, Now())

            For x = 0 To 5
                ddAnoFE.Items.Insert(x, DateAdd(DateInterval.Year, -x, Fecha).Year.ToString)
            Next

            Try
                ' Preselects last month, so Fecha.Month 12 selects index 11. The empty Catch
                ' leaves the default selection when the list has fewer items than expected.
                ddMesFE.SelectedIndex = Fecha.Month - 1
            Catch Ex As Exception

            End Try

            'Obtiene los datos del Centro
            Try
                ' Finds the center linked to this workstation's identifier. dr.Read is not
                ' checked, so when no row matches, the field reads throw and the Catch redirects
                ' with the identifier and the SQL in the query string.
                sql = "Select NumCentro, RazonSocial, Siglas, RFC " & _
                    "From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
                dr = cmd.ExecuteReader()
                dr.Read()

                CNumCentro.Text = dr("NumCentro")
                LRazonSocialCentro.Text = dr("RazonSocial")
                LSiglasCentro.Text = dr("Siglas")
                LRFCCentro.Text = dr("RFC")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=19&ref=" & Session("adaptador") & "&error=" & Err.Description & "&sql=" & sql)

            Finally
                ' The reader must be closed here because the same connection and command are
                ' reused by the next query.
                dr.Close()
            End Try


            'Llena el combo de Estaciones
            Try
                ' Fills the single-station dropdown used by report 17. The empty Catch means a
                ' failure leaves the list empty and the page continues loading.
                sql = "Select Siglas, NumEs From TEstaciones Where NumEs > 0 and Siglas <> 'BORRADO.' Order By Siglas"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()

                CNumEs.DataTextField = "Siglas"
                CNumEs.DataValueField = "NumEs"
                CNumEs.DataSource = dr

                CNumEs.DataBind()
            Catch

            Finally
                dr.Close()
            End Try

            'Llena el combo de Estaciones
            Try
                ' The same station query feeds the checklist. The "SIN ESTACION" item with value 0
                ' is inserted after DataBind, because binding replaces the item list.
                sql = "Select Siglas, NumEs From TEstaciones Where NumEs > 0 and Siglas <> 'BORRADO.' Order By Siglas"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()

                CNumEsEs.DataTextField = "Siglas"
                CNumEsEs.DataValueField = "NumEs"
                CNumEsEs.DataSource = dr

                CNumEsEs.DataBind()

                Dim Item As New ListItem()
                Item = New ListItem("SIN ESTACION", "0")
                CNumEsEs.Items.Insert(0, Item)

            Catch

            Finally
                dr.Close()
            End Try

            'SELECCIONAR COMBUSTIBLES AUTOMATICAMENTE
            Try
                ' A second pass over the stations preselects checklist items. Only stations whose
                ' Opciones text has "1" as its third character (Mid is 1-based) are selected, so
                ' "0010" is skipped and "011" is selected. With Option Strict off, the character
                ' is compared as a number; when it cannot be converted, the exception ends the
                ' loop inside the empty Catch and later stations stay unselected.
                sql = "Select NumEs, Opciones From TEstaciones Where NumEs > 0 and Siglas <> 'BORRADO.' Order By Siglas"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()

                While dr.Read = True
                    If Mid(dr("Opciones"), 3, 1) = 1 Then

                        ' Matches the station by value against every checklist item; the inserted
                        ' value 0 never matches because the query keeps only NumEs > 0.
                        For x = 0 To CNumEsEs.Items.Count - 1
                            If CNumEsEs.Items.Item(x).Value = dr("NumEs") Then
                                CNumEsEs.Items.Item(x).Selected = True

                            End If
                        Next
                    End If
                End While

            Catch

            Finally
                dr.Close()

            End Try

            Try
                ' Loads the invoice series for the Series filter; unlike the station lists, a
                ' failure here redirects to the error page.
                sql = "Select NumSerie, Descripcion From TSeriesFact Where NumSerie > 0 Order By Descripcion "
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()
                SeriesDisp.DataSource = dr
                SeriesDisp.DataTextField = "Descripcion"
                SeriesDisp.DataValueField = "NumSerie"
                SeriesDisp.DataBind()

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
            Finally
                dr.Close()
            End Try

            'Llena el combo de Usuarios Disponibles
            Try
                sql = "Select NumUsuario, SobreNombre From TUsuarios Where NumUsuario > 0 and SobreNombre <> 'BORRADO.' Order By SobreNombre "
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()
                UsuariosDisp.DataSource = dr
                UsuariosDisp.DataTextField = "SobreNombre"
                UsuariosDisp.DataValueField = "NumUsuario"
                UsuariosDisp.DataBind()

                ' Both rows are inserted at index 0, so the final order is "REMOTO" (-1), then
                ' "Automatico" (0), then the users from the table.
                UsuariosDisp.Items.Insert(0, New System.Web.UI.WebControls.ListItem("Automatico", "0"))
                UsuariosDisp.Items.Insert(0, New System.Web.UI.WebControls.ListItem("REMOTO", "-1"))

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
            Finally
                dr.Close()
                Conn.Close()
            End Try

            'Fechas
            If Session("FechaInicial") = "" Then
                ' With no range stored in the session, both the main and the extra date filters
                ' default to one day before now; otherwise the range the user last entered is
                ' shown again.
                CFechaInicial.Value = FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortDate)
                CHoraInicial.Text = Fechas.Hora4(FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortTime))

                CFechaInicialF.Value = FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortDate)
                CHoraInicialF.Text = Fechas.Hora4(FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortTime))

            Else
                CFechaInicial.Value = FormatDateTime(Session("FechaInicial"), DateFormat.ShortDate)
                CHoraInicial.Text = Fechas.Hora4(FormatDateTime(Session("FechaInicial"), DateFormat.ShortTime))

                CFechaInicialF.Value = FormatDateTime(Session("FechaInicial"), DateFormat.ShortDate)
                CHoraInicialF.Text = Fechas.Hora4(FormatDateTime(Session("FechaInicial"), DateFormat.ShortTime))
            End If

            If Session("FechaFinal") = "" Then
                ' The end of the range defaults to now, or to the session value stored on an
                ' earlier request.
                CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
                CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))

                CFechaFinalF.Value = FormatDateTime(Now, DateFormat.ShortDate)
                CHoraFinalF.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
            Else
                CFechaFinal.Value = FormatDateTime(Session("FechaFinal"), DateFormat.ShortDate)
                CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Session("FechaFinal"), DateFormat.ShortTime))

                CFechaFinalF.Value = FormatDateTime(Session("FechaFinal"), DateFormat.ShortDate)
                CHoraFinalF.Text = Fechas.Hora4(FormatDateTime(Session("FechaFinal"), DateFormat.ShortTime))

            End If

            ' The cut-off date used by the credit, statement and collection reports starts equal
            ' to the end of the main range.
            CFechaHasta.Value = CFechaFinal.Value
            CHoraHasta.Text = CHoraFinal.Text
        End If
        Conn.Close()

        'Comprueba si el usuario modifica la fecha
        If CFechaInicial.Value <> "" Then
            ' Runs on every request: whatever is in the date and hour boxes is stored in the
            ' session, so the next first load of this page shows the same range.
            Session("FechaInicial") = CFechaInicial.Value & " " & Fechas.Hora5(CHoraInicial.Text)
        End If

        If CFechaFinal.Value <> "" Then
            Session("FechaFinal") = CFechaFinal.Value & " " & Fechas.Hora5(CHoraFinal.Text)
        End If
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Leaves the page without building a report; the selvoto page receives mensaje=1 as in the
        ' permission redirects.
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Sub

    ''' <summary>
    ''' Hides the report panels, clears the Bitacora radio, then shows only the panels used by the
    ''' chosen report. PanelUsuario, PanelFE, PanelSeries and PanelUsuarios are not in the hide
    ''' list, so they keep whatever visibility they had. A report code with no Case leaves every
    ''' listed panel hidden.
    ''' </summary>
    Private Sub TipoReporte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoReporte.SelectedIndexChanged
        Dim tipoR As String

        'Reiniciamos los paneles 
        PanelDatosUsuario.Visible = False
        PanelTipoReporte.Visible = False
        PanelFechas.Visible = False
        PanelTipoEmpresa.Visible = False
        PanelIntervaloEmpresas.Visible = False
        PanelRelacionCredito.Visible = False
        PanelDetallado.Visible = False
        PanelPendienteFacturar.Visible = False
        PanelSiglas.Visible = False
        PanelGraficos.Visible = False
        PanelEstacion.Visible = False
        PanelEstaciones.Visible = False
        PanelPagosEstaciones.Visible = False
        PanelBitacora.Visible = False
        PanelCondVehi.Visible = False
        PanelEmpresas.Visible = False
        PanelAgrupadoMes.Visible = False
        PanelDesglosado.Visible = False
        PanelOrdenCartera.Visible = False
        PanelFechasExtra.Visible = False
        PanelFiltroFechasExtra.Visible = False
        PanelAgruparFacturasPorMes.Visible = False

        'Se limpia el radio de Bitacora traslados por si vuelve a elegir la opcion de panel bitacora de Bitacora
        Dim x As Integer
        ' Clearing the radio makes a later pick of the same Bitacora option raise
        ' SelectedIndexChanged again.
        For x = 0 To RadioBitacora.Items.Count - 1
            RadioBitacora.Items(x).Selected = False
        Next

        'Selecciona el tipo de reporte elegido
        tipoR = TipoReporte.SelectedItem.Value

        ' tipoR is a string compared with integer Case labels; with Option Strict off it is
        ' converted to a number, so "32" matches Case 32.
        Select Case tipoR
            Case 0 'Movimientos por Empresa
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelEstaciones.Visible = True
                PanelDetallado.Visible = True
                PanelPendienteFacturar.Visible = True
            Case 32 'Movimientos por Empresa Cortes 7-7 Dia a Dia
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelEstaciones.Visible = True
                PanelDetallado.Visible = True
            Case 1 'Ventas por Estacion
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
            Case 2 'Balance
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelDetallado.Visible = True
            Case 3 'Movimientos por Usuario
                ' Report 3 shows the user search grid instead of the filters. The empty search
                ' text matches every user through the LIKE '%' + '' + '%' pattern, and the filter
                ' panels only reappear after DatosUsuario_EditCommand picks a user.
                PanelUsuario.Visible = True
                BtnCambiarUsuario.Text = "Cambiar Usuario"

                CBusqueda2.Text = ""
                DatosUsuario.CurrentPageIndex = 0
                DoDataBind()

                PanelTipoReporte.Visible = False
                LDatosUsuario.Text = "Datos del Usuario"
            Case 4 'Relacion de Credito
                PanelTipoReporte.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelRelacionCredito.Visible = True
            Case 5 'Estado de Cuenta
                PanelTipoReporte.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelRelacionCredito.Visible = True
                PanelOrdenCartera.Visible = True
                PanelDesglosado.Visible = True
                PanelAgruparFacturasPorMes.Visible = True
                ' The same checkbox serves two reports with different meanings: here it asks for
                ' invoice debt only, while report 7 relabels it for tax breakdown.
                ChkDesglosado.Text = "Mostrar Solo Adeudo de Facturas (Desglosado)"
                PanelFiltroFechasExtra.Visible = False
            Case 31 'Cartera Vencida
                PanelTipoReporte.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelFechas.Visible = True
                PanelOrdenCartera.Visible = True
            Case 6 'Facturacion
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelIntervaloEmpresas.Visible = True
            Case 7 'Detallado por Producto
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
                PanelAgrupadoMes.Visible = True
                PanelDesglosado.Visible = True
                ' A Desglosado value kept in view state from earlier makes the extra date filter
                ' reappear at once for report 7.
                If ChkDesglosado.Checked = True Then
                    PanelFiltroFechasExtra.Visible = True
                End If
                ChkDesglosado.Text = "Desglosar IEPS e IVA "
            Case 26 'Sin Cargo Tarjetas
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
            Case 8 'Detallado Contado
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
            Case 12 'Relacion de Cobranza
                PanelTipoReporte.Visible = True
                PanelRelacionCredito.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
            Case 13 'Movimientos Diversos de Gasolinera
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelDetallado.Visible = True
            Case 14 'Bitacora 
                ' The company is reset to "0" so a Bitacora report never reuses a company picked
                ' earlier; BtnAceptar_Click sends "0" as an empty NumEmpresa.
                CNumEmpresa.Text = "0"

                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelBitacora.Visible = True
            Case 15 'Movimientos por Empresa
                PanelTipoReporte.Visible = True
                PanelSiglas.Visible = True
                PanelFechas.Visible = True
            Case 16 'Grafica
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelGraficos.Visible = True
            Case 17 'Ventas por Producto
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelEstacion.Visible = True
            Case 18 'Pago de estaciones
                PanelTipoReporte.Visible = True
                PanelFechas.Visible = True
                PanelPagosEstaciones.Visible = True
            Case 33 'Reporte Mensual FE
                PanelTipoReporte.Visible = True
                PanelFE.Visible = True
        End Select
    End Sub

    Private Sub BtnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresar.Click 'Botón regresar en el Panel de Usuario
        ' Returns from the user search to report index 0 with its date panel, and hides the panels
        ' the user path had opened.
        PanelUsuario.Visible = False
        PanelTipoReporte.Visible = True
        TipoReporte.SelectedIndex = 0 'Selecciono Movimientos por Empresa
        PanelDetallado.Visible = False
        PanelFechas.Visible = True
        PanelRelacionCredito.Visible = False
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        ' The search text may shrink the result set, so paging restarts at the first page before
        ' binding.
        DatosUsuario.CurrentPageIndex = 0
        DoDataBind()
    End Sub

    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            ' Fills the search box from Identificador with mode 2 using the posted hidden fields,
            ' then searches with that value.
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        DatosUsuario.CurrentPageIndex = 0
        DoDataBind()
    End Sub

    ''' <summary>
    ''' Binds the user search grid with a fresh connection. The search text is a parameter placed
    ''' inside LIKE patterns on Identificador, SobreNombre and Nombre. Rows marked "BORRADO." are
    ''' excluded. The grid's cell order is assumed to follow the SELECT: 0 NumUsuario, 1 EstadoOper,
    ''' 2 SobreNombre, 3 Nombre. The row coloring here and DatosUsuario_EditCommand both read cells
    ''' by those positions.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim ConnStr As String = Application("Conexion")
        Dim Conn As SqlConnection
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim sql As String
        Dim x As Integer

        'Abre la conexion con la base de datos
        Try
            Conn = New SqlConnection(ConnStr)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & sql)
        End Try

        'Command
        Try
            sql = "Select NumUsuario, EstadoOper, SobreNombre, Nombre From TUsuarios Where NumUsuario > 0 and Nombre <> 'BORRADO.' " &
            " and (Identificador like '%' + @Busqueda + '%' or SobreNombre Like '%' + @Busqueda + '%' or Nombre Like '%' + @Busqueda + '%') " &
            " Order by Nombre"

            da = New SqlDataAdapter(sql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@Busqueda", CBusqueda2.Text)
            ds = New DataSet
            da.Fill(ds, "TUsuarios")

            DatosUsuario.DataSource = ds.Tables("TUsuarios").DefaultView
            DatosUsuario.DataBind()

            ' Users whose EstadoOper cell reads "0" are drawn white on red; every other value
            ' keeps the grid's normal style.
            For x = 0 To DatosUsuario.Items.Count - 1
                If DatosUsuario.Items(x).Cells(1).Text = "0" Then
                    DatosUsuario.Items(x).BackColor = Drawing.Color.Red
                    DatosUsuario.Items(x).ForeColor = Drawing.Color.White
                End If
            Next

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & sql)
        Finally
            Conn.Close()
        End Try
    End Sub

    Private Sub DatosUsuario_EditCommand(ByVal source As Object, ByVal e As DataGridCommandEventArgs) Handles DatosUsuario.EditCommand
        ' The check is a string comparison, so any cell text whose first character sorts after "0"
        ' passes: "12" and "5" pass, while "0" and an empty cell do not.
        If e.Item.Cells(0).Text > "0" Then

            'Asigno a los labels el Número, Nombre y Sobrenombre del Usuario
            CNumUsuario.Text = e.Item.Cells(0).Text

            PanelUsuario.Visible = False
            PanelDatosUsuario.Visible = True
            PanelTipoReporte.Visible = True

            LSobreNombre.Text = e.Item.Cells(2).Text
            LNombre.Text = e.Item.Cells(3).Text

            PanelFechas.Visible = True
            PanelDetallado.Visible = True

        End If
    End Sub


    ''' <summary>
    ''' Validates the company-type choice, turns the hour boxes into "H:MM" text, and builds the
    ''' report URL for the chosen report number. Report 33 is handled in place and exits early.
    ''' Every other report gets NumCentro and TipoReporte appended and opens in a new browser window
    ''' through a script written into the response.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim x As Integer

        Dim FechaInicial As String
        Dim FechaFinal As String
        Dim FechaInicialF As String
        Dim FechaFinalF As String
        Dim FechaHasta As String
        Dim Detallado As String
        Dim AgrupadoMes As String
        Dim agruparFacturasPorMes As String
        Dim Desglosado As String
        Dim PendienteFacturar As String
        Dim NumEsEs As String = ""
        Dim VarTipoEmpresa As String = ""
        Dim NumConductor As String
        Dim NumVehiculo As String
        ' Window features for the report window. Reports 32 and 4 append another scrollbars
        ' setting.
        Dim strURL As String = "scrollbars=yes,resizable=no,width=1023,height=690,left=0,top=0"

        'Obtiene las fechas del Panel de Fechas
        If Len(CHoraInicial.Text) = 4 Then
            ' Four-character hours are split as two and two digits, so "0930" gives "09:30". Any
            ' other length takes one leading digit, so "930" gives "9:30". The last two characters
            ' are always used as minutes, so a one-character "5" would give "5:5".
            FechaInicial = Me.CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2)
        Else
            FechaInicial = Me.CFechaInicial.Value & " " & Left(CHoraInicial.Text, 1) & ":" & Right(CHoraInicial.Text, 2)
        End If

        If Len(CHoraFinal.Text) = 4 Then
            FechaFinal = Me.CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)
        Else
            FechaFinal = Me.CFechaFinal.Value & " " & Left(CHoraFinal.Text, 1) & ":" & Right(CHoraFinal.Text, 2)
        End If

        'Obtiene las fechas del Panel de Fechas FACTURA ADICIONAL

        If chkAgregarFechaExtra.Checked = False Then
            FechaInicialF = "23-01-2009 00:00"
        Else
            If Len(CHoraInicialF.Text) = 4 Then
                FechaInicialF = Me.CFechaInicialF.Value & " " & Left(CHoraInicialF.Text, 2) & ":" & Right(CHoraInicialF.Text, 2)
            Else
                FechaInicialF = Me.CFechaInicialF.Value & " " & Left(CHoraInicialF.Text, 1) & ":" & Right(CHoraInicialF.Text, 2)
            End If
        End If

        If Len(CHoraFinalF.Text) = 4 Then
            FechaFinalF = Me.CFechaFinalF.Value & " " & Left(CHoraFinalF.Text, 2) & ":" & Right(CHoraFinalF.Text, 2)
        Else
            FechaFinalF = Me.CFechaFinalF.Value & " " & Left(CHoraFinalF.Text, 1) & ":" & Right(CHoraFinalF.Text, 2)
        End If


        If Len(CHoraHasta.Text) = 4 Then
            ' The cut-off date and time used by reports 4, 5 and 12 follow the same hour-splitting
            ' rule.
            FechaHasta = Me.CFechaHasta.Value & " " & Left(CHoraHasta.Text, 2) & ":" & Right(CHoraHasta.Text, 2)
        Else
            FechaHasta = Me.CFechaHasta.Value & " " & Left(CHoraHasta.Text, 1) & ":" & Right(CHoraHasta.Text, 2)
        End If


        'Obtiene el indicador Detallado
        If ChkDetallado.Checked = True Then
            Detallado = "1"
        Else
            Detallado = "0"
        End If

        'Obtiene el indicador PendienteFacturar
        If ChkPendienteFacturar.Checked = True Then
            ' This flag is inverted: checked sends "0" and unchecked sends "-1", unlike the
            ' "1"/"0" flags around it.
            PendienteFacturar = "0"
        Else
            PendienteFacturar = "-1"
        End If

        'Obtiene el indicador Desglosado
        If ChkDesglosado.Checked = True Then
            Desglosado = "1"
        Else
            Desglosado = "0"
        End If

        'Obtiene la opciones elegidas del Tipo de Empresa
        For x = 0 To CTipoEmpresa.Items.Count - 1
            ' Joins the selected company types with a comma and a leading space per value, so
            ' choosing values 1 and 2 gives " 1, 2". The comma is added only before a second or
            ' later selected item.
            If VarTipoEmpresa <> "" And CTipoEmpresa.Items(x).Selected = True Then
                VarTipoEmpresa = VarTipoEmpresa & ","
            End If

            If CTipoEmpresa.Items(x).Selected = True Then
                VarTipoEmpresa = VarTipoEmpresa & " " & CTipoEmpresa.Items(x).Value.ToString
            End If
        Next

        If VarTipoEmpresa = "" Then
            ' Every report stops here when no company type is checked, including reports whose
            ' panels never show the company-type list.
            Mensaje.alert("Seleccione el Tipo de Empresa")
            Exit Sub
        End If

        'Obtiene el indicador AgrupadoMes
        If ChkAgrupadoMes.Checked = True Then
            AgrupadoMes = "1"
        Else
            AgrupadoMes = "0"
        End If

        If chkAgruparFacturasPorMes.Checked = True Then
            agruparFacturasPorMes = "1"
        Else
            agruparFacturasPorMes = "0"
        End If

        'Armamos la expresión general del URL
        Dim cadenaURL As String
        cadenaURL = "/centro/reportes/repcentro/reporte_centro.aspx?"

        Dim UsuariosAut As String
        Dim NumEmpresa As String
        Dim SeriesAut As String
        ' These locals shadow the ListBox fields of the same names, so the values come straight
        ' from the posted form fields; a ListBox posts the values of its selected items under its
        ' name.
        UsuariosAut = Request("UsuariosAut")
        SeriesAut = Request("SeriesAut")


        ' "0" is the company placeholder set by the Bitacora handlers and is sent as an empty
        ' value.
        If CNumEmpresa.Text = "0" Then
            NumEmpresa = ""
        Else
            NumEmpresa = CNumEmpresa.Text
        End If

        Try
            If CNumConductor.SelectedItem.Value.ToString = "-1" Then
                NumConductor = ""
            Else
                NumConductor = CNumConductor.SelectedItem.Value.ToString
            End If
        Catch
            NumConductor = ""
        End Try

        Try
            If CNumVehiculo.SelectedItem.Value.ToString = "-1" Then
                NumVehiculo = ""
            Else
                NumVehiculo = CNumVehiculo.SelectedItem.Value.ToString
            End If
        Catch
            NumVehiculo = ""
        End Try

        'Obtiene las opciones elegidas de los Combustibles
        For x = 0 To CNumEsEs.Items.Count - 1
            ' Station numbers are joined with bare commas, for example "0,3,7" when "SIN ESTACION"
            ' and two stations are checked.
            If CNumEsEs.Items(x).Selected = True Then
                If NumEsEs <> "" Then
                    NumEsEs = NumEsEs & ","
                End If

                NumEsEs = NumEsEs & CNumEsEs.Items(x).Value.ToString
            End If
        Next

        ' Most reports go to reporte_centro.aspx, with parameters that differ by report code; 32
        ' and 4 target their own pages. Only the parameters a report's panels collect are sent, so
        ' a new report code needs both a Case here and a Case in TipoReporte_SelectedIndexChanged.
        Select Case TipoReporte.SelectedItem.Value
            Case 0 'Movimientos por Empresa
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&TipoEmpresa=" & VarTipoEmpresa & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&NumEsEs=" & NumEsEs & _
                "&Detallado=" & Detallado & _
                "&PendienteFacturar=" & PendienteFacturar
            Case 32 'Movimientos por Empresa Cortes 7-7 Dia a Dia
                cadenaURL = "/centro/reportes/repcentro/movimientos_diarios.aspx?FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&TipoEmpresa=" & VarTipoEmpresa & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&NumEsEs=" & NumEsEs & _
                "&Detallado=" & Detallado

                strURL = strURL & ",scrollbars=yes"
            Case 1 'Ventas por Estacion
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal
            Case 2 'Balance
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&Detallado=" & Detallado
            Case 3 'Movimientos por Usuario
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&NumUsuario=" & CNumUsuario.Text & _
                "&Detallado=" & Detallado
            Case 4 'Relacion de Credito
                cadenaURL = "/centro/reportes/repcentro/relacion_credito.aspx?" & _
                "EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&FechaHasta=" & FechaHasta
                strURL = strURL & ",scrollbars=yes"
            Case 5 'Estado de Cuenta
                cadenaURL = cadenaURL & _
                "EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&FechaHasta=" & FechaHasta & _
                "&OrdenCartera=" & RadioOrdenCartera.SelectedItem.Value.ToString & _
                "&Desglosado=" & Desglosado & _
                "&AgruparFacturasPMes=" & agruparFacturasPorMes & _
                "&Series=" & SeriesAut
            Case 31 'Cartera Vencida
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&OrdenCartera=" & RadioOrdenCartera.SelectedItem.Value.ToString

            Case 6 'Facturacion
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text

            Case 7 'Detallado por Producto
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&TipoEmpresa=" & VarTipoEmpresa & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&AgrupadoMes=" & AgrupadoMes & _
                "&Desglosado=" & Desglosado & _
                "&FechaInicialF=" & FechaInicialF & _
                "&FechaFinalF=" & FechaFinalF & _
                "&Series=" & SeriesAut
            Case 26 'Sin Cargo Tarjeta
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&TipoEmpresa=" & VarTipoEmpresa & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text
            Case 8 'Detallado Contado
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal
            Case 12 'Relacion de Cobranza
                cadenaURL = cadenaURL & _
                "TipoEmpresa=" & VarTipoEmpresa & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text & _
                "&FechaHasta=" & FechaHasta
            Case 13 'Movimientos Diversos de Gasolinera
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&TipoCargoAbono=1&Detallado=" & Detallado
            Case 14 'Bitacora
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&Detallado=" & Detallado & _
                "&NumEmpresa=" & NumEmpresa & _
                "&NumConductor=" & NumConductor & _
                "&NumVehiculo=" & NumVehiculo & _
                "&Usuarios=" & UsuariosAut

            Case 15 'Movimiento Por Empresa
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&Siglas=" & CSiglas.Text
            Case 16 'Grafica
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&IntervalosGraficos=" & RIntervalosGraficos.SelectedItem.Value.ToString & _
                "&AgrupadoGraficos=" & RAgrupadoGraficos.SelectedItem.Value.ToString & _
                "&GraficaGraficos=" & RGraficaGraficos.SelectedItem.Value.ToString

            Case 17 'Ventas por Producto
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&NumEs=" & CNumEs.SelectedItem.Value.ToString
            Case 18 'Pago de estaciones
                cadenaURL = cadenaURL & _
                "FechaInicial=" & FechaInicial & _
                "&FechaFinal=" & FechaFinal & _
                "&PagosEstaciones=" & RadioPagosEstaciones.SelectedItem.Value.ToString & _
                "&EmpresaInicial=" & CEmpresaInicial.Text & _
                "&EmpresaFinal=" & CEmpresaFinal.Text
            ' Report 33 opens no window; it either refuses a month that is not fully past or
            ' builds the FE file on the server.
            Case 33 'Reporte Mensual FE
                cadenaURL = cadenaURL & _
                "MesFE=" & ddMesFE.SelectedItem.Value.ToString & _
                "&AnoFE=" & ddAnoFE.SelectedItem.Value.ToString

                Dim fechaGenerarReporteFE As Date
                ' Both dropdown values are used directly as year and month numbers; day 1 makes
                ' the comparison below month-based.
                fechaGenerarReporteFE = New Date(ddAnoFE.SelectedItem.Value, ddMesFE.SelectedItem.Value, 1)

                'Checa que la fecha sea solo de meses anteriores, para que genere el reporte
                Dim lolFechaActual As Date
                lolFechaActual = New Date(Now.Year, Now.Month, 1)

                ' Comparing first days of months means only months before the current one pass:
                ' choosing the current month or a later one gives a comparison of 0 or more and
                ' shows the alert.
                If DateTime.Compare(fechaGenerarReporteFE, lolFechaActual) >= 0 Then
                    Mensaje.alert("NO PUEDE CONSULTAR EL REPORTE DEL MES ACTUAL NI SUPERIOR")

                Else
                    GenerarReporteMensualFE()
                End If
                ' Exit Sub skips the NumCentro suffix and the window.open script for report 33.
                Exit Sub

        End Select

        ' Every routed URL already has at least one parameter, so the leading "&" always joins
        ' correctly.
        cadenaURL = cadenaURL & "&NumCentro=" & CNumCentro.Text & "&TipoReporte=" & TipoReporte.SelectedItem.Value.ToString

        ' The URL is encoded for a JavaScript string literal. Using Now.Ticks as the window name
        ' gives each click a new window instead of reusing the last report window.
        Response.Write("<script>window.open('" & HttpUtility.JavaScriptStringEncode(cadenaURL) & "','" & Now.Ticks.ToString & "','" & strURL & "');</script>")
    End Sub


    ''' <summary>
    ''' Builds the monthly FE text file in three steps on one connection and one command. It asks
    ''' the database for the file name from the center's RFC and the chosen year and month, runs the
    ''' procedure that prepares the rows, and writes each row's Datos column as a line. It then
    ''' shows the download button and stores the path and name in the two labels for
    ''' btnDescargarArchivo_Click. Each SQL failure redirects to the error page.
    ''' </summary>
    Protected Sub GenerarReporteMensualFE()
        Dim cmd As SqlCommand
        Dim ConnStr As String = Application("Conexion")
        Dim sql As String
        Dim Conn As SqlConnection
        Dim dr As SqlDataReader = Nothing

        Dim rutaSalida As String = ""
        Dim NOMBREARCHIVO As String = ""

        Conn = Nothing

        Dim DatosTXT
        Dim Archivo

        'PASO 1: Obtiene nombre de Archivo
        cmd = New SqlCommand
        sql = ""

        Try
            Conn = New SqlConnection(ConnStr)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' The RFC is read into a variable inside the same batch and passed with the year and
            ' month to the database function that yields the file name.
            sql = "Declare @RFC varchar(13) Select @RFC = RFC From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.' Select dbo.NombreArchivoReporteMensualFE(@RFC, @AnoFE, @MesFE) as Nombrearchivo"
            cmd.CommandText = sql
            ' These two parameters stay on the command, so the procedure call in step 2 binds
            ' @AnoFE and @MesFE without adding them again.
            cmd.Parameters.AddWithValue("@AnoFE", CInt(ddAnoFE.SelectedItem.Value))
            cmd.Parameters.AddWithValue("@MesFE", CInt(ddMesFE.SelectedItem.Value))

            dr = cmd.ExecuteReader
            dr.Read()
            NOMBREARCHIVO = dr("Nombrearchivo")

            ' The virtual path is under /centro/temporales; the same folder is used again when the
            ' download path is stored.
            rutaSalida = "/centro/temporales/" & NOMBREARCHIVO

            dr.Close()

        Catch ex As Exception
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(ex.Message, sql))
        End Try

        '************************************
        '************************************

        'PASO 2

        DatosTXT = CreateObject("Scripting.FileSystemObject")

        ' The text file is created through the COM file-system object at the physical path mapped
        ' from the virtual one, before any data has been produced.
        Archivo = DatosTXT.CreateTextFile(Server.MapPath(rutaSalida))


        'NO BORRAR ESTE CODIGO, s?lo el gerente puede autorizar
        'O asegurarse que se pueden enviar de nuevo los datos
        'PASO 2: CREAR TABLA TEMPORAL DE DATOS
        Try
            ' Sets day-month-year date parsing for this batch, then runs the procedure that, per
            ' the comment above, fills the data table read in step 3.
            sql = "Set DateFormat dmy Exec dbo.ReporteMensualFE @AnoFE, @MesFE"
            cmd.CommandText = sql

            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(ex.Message, sql))
        End Try


        '************************************
        '************************************
        '************************************

        'PASO 3: IMPRIME EL REGISTRO COMO ARCHIVO TXT


        Try
            ' Every row of TReporteMensualFE becomes one line of the file, in the order the reader
            ' returns them.
            sql = "Select * From TReporteMensualFE"
            cmd.CommandText = sql

            dr = cmd.ExecuteReader
            Do While dr.Read

                Archivo.writeLine(dr("Datos"))

            Loop

        Catch ex As Exception
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(ex.Message, sql))
        End Try

        '************************************
        '************************************
        '************************************

        Archivo.close()

        ' Closing the file before releasing it finishes the writes; closing the connection
        ' afterwards also ends the open reader from step 3.
        Archivo = Nothing

        DatosTXT = Nothing

        dr = Nothing

        Conn.Close()
        Conn = Nothing


        'Habilita boton de Descarga
        btnDescargarArchivo.Visible = True
        ' The button caption shows the month's display text and the selected year, for example
        ' "DESCARGAR ARCHIVO DE <month> <year>".
        btnDescargarArchivo.Text = "DESCARGAR ARCHIVO DE " & ddMesFE.SelectedItem.Text & " " & ddAnoFE.SelectedItem.Value.ToString

        Dim Fichero As String
        Dim NombreFichero As String

        ' The physical path and plain file name are kept in labels so the download click, a later
        ' postback, can find the file.
        Fichero = Server.MapPath("/centro/temporales/" & NOMBREARCHIVO)
        NombreFichero = NOMBREARCHIVO

        lblArchivoTXT.Text = Fichero
        lblArchivoTXT0.Text = NombreFichero

        'Fin Reporte FE

    End Sub


    Private Sub DatosUsuario_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosUsuario.PageIndexChanged
        ' Moves to the page the grid asks for and re-runs the search with the current search text.
        DatosUsuario.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub


    ''' <summary>
    ''' Reopens the search that fed the current selection: report 3 goes back to the user grid with
    ''' an empty search, and report 14 goes back to the company grid. Other report codes only hide
    ''' the selected-data panel.
    ''' </summary>
    Private Sub BtnCambiarUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarUsuario.Click
        Dim TipoR As String

        PanelDatosUsuario.Visible = False
        TipoR = TipoReporte.SelectedItem.Value

        Select Case TipoR
            Case 3 'Movimientos por Usuario
                PanelDatosUsuario.Visible = False
                PanelUsuario.Visible = True

                CBusqueda2.Text = ""
                DatosUsuario.CurrentPageIndex = 0
                DoDataBind()

                PanelTipoReporte.Visible = False
                BtnCambiarUsuario.Text = "Cambiar Empresa"
                LDatosUsuario.Text = "Datos de la Empresa"

            Case 14 'Bitacora
                PanelEmpresas.Visible = True
                BtnCambiarUsuario.Text = "Cambiar Empresa"

                CBusquedaEmp.Text = ""
                DatosEmpresa.CurrentPageIndex = 0
                DoDataBindEmp()

                PanelTipoReporte.Visible = False
                LDatosUsuario.Text = "Datos de la Empresa"

        End Select

    End Sub

    ''' <summary>
    ''' Option "1" sends the user to pick a company, whose selection later loads drivers and
    ''' vehicles. Option "2" shows the user lists and hides the company search and the driver and
    ''' vehicle panel.
    ''' </summary>
    Private Sub RadioBitacora_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioBitacora.SelectedIndexChanged
        'ASIGNA EMPRESA TRANSITO PARA EVITAR PROBLEMAS CON EL CODIGO
        CNumEmpresa.Text = "0"

        Select Case RadioBitacora.SelectedItem.Value.ToString
            Case "1" '  Vale de Bitacora
                PanelEmpresas.Visible = True
                PanelUsuarios.Visible = False
                PanelTipoReporte.Visible = False

                ' Binds with the current company search text and page, so the grid may open on a
                ' filtered or later page from an earlier visit.
                DoDataBindEmp()
            Case "2" ' Vale de Traslado de Combustible
                PanelEmpresas.Visible = False
                PanelCondVehi.Visible = False
                PanelUsuarios.Visible = True
                PanelTipoReporte.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Binds the company search grid with its own connection. The query keeps only company types 1
    ''' and 2 and rows not marked "BORRADO.". The search text is a parameter inside LIKE patterns on
    ''' RazonSocial, Siglas and RFC. Cells follow the SELECT order: 0 NumEmpresa, 1 EstadoOper, 2
    ''' Siglas, 3 RazonSocial, 4 RFC.
    ''' </summary>
    Protected Sub DoDataBindEmp()
        Dim ConnStr As String = Application("Conexion")
        Dim Conn As SqlConnection
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim sql As String
        Dim x As Integer

        'Abre la conexion con la base de datos
        Try
            Conn = New SqlConnection(ConnStr)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        'Command
        Try
            sql = "Select NumEmpresa, EstadoOper, Siglas, RazonSocial, RFC From TEmpresas " &
                "Where NumEmpresa > 0 and Siglas <> 'BORRADO.' " &
                " and TipoEmpresa in (1,2)" &
                " and (RazonSocial like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " &
                " Order by RazonSocial"

            da = New SqlDataAdapter(sql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@Busqueda", CBusquedaEmp.Text)
            ds = New DataSet
            da.Fill(ds, "TEmpresas")

            DatosEmpresa.DataSource = ds.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            ' EstadoOper "0" draws the row white on red and "2" draws it red on white; other
            ' states keep the grid's normal style.
            For x = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items(x).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(x).BackColor = Drawing.Color.Red
                    DatosEmpresa.Items(x).ForeColor = Drawing.Color.White
                ElseIf DatosEmpresa.Items(x).Cells(1).Text = "2" Then
                    DatosEmpresa.Items(x).BackColor = Drawing.Color.White
                    DatosEmpresa.Items(x).ForeColor = Drawing.Color.Red
                End If

            Next
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        Finally
            Conn.Close()
        End Try
    End Sub

    Private Sub DatosEmpresa_EditCommand(ByVal source As Object, ByVal e As DataGridCommandEventArgs) Handles DatosEmpresa.EditCommand
        ' Same string test as the user grid: the company number cell must start with a character
        ' after "0".
        If e.Item.Cells(0).Text > "0" Then

            'Asigno a los labels el Número, Nombre y Sobrenombre del Usuario
            CNumEmpresa.Text = e.Item.Cells(0).Text

            PanelEmpresas.Visible = False
            PanelDatosUsuario.Visible = True
            PanelTipoReporte.Visible = True

            ' The user labels are reused for the company: LSobreNombre shows Siglas and LNombre
            ' shows RazonSocial.
            LSobreNombre.Text = e.Item.Cells(2).Text
            LNombre.Text = e.Item.Cells(3).Text


            LDatosUsuario.Text = "Datos de la Empresa"
            BtnCambiarUsuario.Text = "Cambiar de Empresa"

            ' The driver and vehicle lists can only be filled after CNumEmpresa has the chosen
            ' company number.
            PanelCondVehi.Visible = True
            DoDataBindCondVehi()

        End If
    End Sub

    Protected Sub DoDataBindCondVehi()
        Dim cmd As New SqlCommand
        Dim ConnStr As String = Application("Conexion")
        Dim sql As String
        Dim Conn As SqlConnection
        Dim dr As SqlDataReader

        'Abre la conexion con la base de datos
        Try
            Conn = New SqlConnection(ConnStr)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try


        'Llena el combo de Conductores
        Try
            sql = "Select NumConductor, SobreNombre  From TConductores Where NumConductor > 0 and SobreNombre <> 'BORRADO.' and NumEmpresa = @NumEmpresa Order By SobreNombre "
            cmd.CommandText = sql
            ' The company number is bound as text from the box; the same parameter serves the
            ' vehicle query below.
            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            dr = cmd.ExecuteReader()

            CNumConductor.DataValueField = "NumConductor"
            CNumConductor.DataTextField = "SobreNombre"
            CNumConductor.DataSource = dr

            CNumConductor.DataBind()

            Dim Item As New ListItem("TODOS", "-1")
            CNumConductor.Items.Insert(0, Item)


        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        Finally
            ' The reader must be closed before the vehicle query runs on the same connection.
            dr.Close()
        End Try


        'Llena el combo de Vehiculos
        Try
            sql = "Select NumVehiculo, Placas From TVehiculos Where NumVehiculo > 0 and Placas <> 'BORRADO.' and NumEmpresa = @NumEmpresa Order By Placas "
            cmd.CommandText = sql
            dr = cmd.ExecuteReader()

            CNumVehiculo.DataValueField = "NumVehiculo"
            CNumVehiculo.DataTextField = "Placas"
            CNumVehiculo.DataSource = dr

            CNumVehiculo.DataBind()

            Dim Item As New ListItem("TODOS", "-1")
            CNumVehiculo.Items.Insert(0, Item)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))

        Finally
            dr.Close()
            Conn.Close()
        End Try


    End Sub


    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        ' Moves to the requested page and re-runs the company search with the current text.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBindEmp()
    End Sub

    Private Sub BtnBuscarEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarEmp.Click
        ' A new search can return fewer pages, so paging restarts at the first page.
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBindEmp()
    End Sub

    Private Sub BtnRegresar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresar2.Click
        ' Leaves the Bitacora company path and returns to report index 0 with the panels that
        ' report shows.
        PanelEmpresas.Visible = False
        PanelBitacora.Visible = False
        TipoReporte.SelectedIndex = 0 'Selecciono Movimientos por Empresa

        PanelTipoReporte.Visible = True
        PanelFechas.Visible = True
        PanelTipoEmpresa.Visible = True
        PanelIntervaloEmpresas.Visible = True
        PanelDetallado.Visible = True
    End Sub

    'Descargar Archivo Facturacion Electronica;
    Protected Sub btnDescargarArchivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDescargarArchivo.Click
        ' Streams the FE file named in the labels as a download. The response is cleared, typed as
        ' binary, marked as an attachment with the stored file name, then the file is written and
        ' the page stops at Response.End. No page markup is sent after the file.
        Dim NombreDescargable As String
        Dim UnArchivo As String = lblArchivoTXT.Text  'Fichero destino 
        NombreDescargable = lblArchivoTXT0.Text

        'Limpiar objeto respuesta
        Response.Clear()

        'Tipo de Archivo que se va a descargar
        Response.ContentType = "application/octet-stream"

        'Añadir cabecera
        Response.AddHeader("Content-Disposition", "attachment; filename=" & NombreDescargable)

        'Transmitir archivo
        Response.Flush()
        ' The path comes from the label filled by GenerarReporteMensualFE, so this click works
        ' only after a file has been generated in an earlier postback.
        Response.WriteFile(UnArchivo)

        'ResponseEnd genera una excepcion la cual no deja procesar el commit del application
        Response.End()

    End Sub

    ''' <summary>
    ''' Desglosado and AgrupadoMes exclude each other: checking this clears AgrupadoMes and shows
    ''' the series list. Report 7 also shows the extra date filter, while report 5 (Estado de
    ''' Cuenta) keeps it hidden.
    ''' </summary>
    Protected Sub ChkDesglosado_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkDesglosado.CheckedChanged
        If ChkDesglosado.Checked = True Then
            PanelFiltroFechasExtra.Visible = True
            PanelSeries.Visible = True
            ChkAgrupadoMes.Checked = False
            If TipoReporte.SelectedItem.Value = 5 Then ' Estado de cuenta
                PanelFiltroFechasExtra.Visible = False

            End If

        Else
            PanelFiltroFechasExtra.Visible = False
            PanelSeries.Visible = False
        End If

    End Sub

    Protected Sub ChkAgrupadoMes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkAgrupadoMes.CheckedChanged
        ' Checking monthly grouping clears Desglosado and hides both panels tied to it; unchecking
        ' it changes nothing.
        If ChkAgrupadoMes.Checked = True Then
            ChkDesglosado.Checked = False
            PanelFiltroFechasExtra.Visible = False
            PanelSeries.Visible = False
        End If
    End Sub

    Protected Sub chkAgregarFechaExtra_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAgregarFechaExtra.CheckedChanged
        ' The extra date boxes are shown only while the option is checked, matching
        ' BtnAceptar_Click, which reads them only then.
        PanelFechasExtra.Visible = chkAgregarFechaExtra.Checked
    End Sub

    ''' <summary>
    ''' Only report 0 links the pending-invoice option to the detail checkbox; for other reports
    ''' this event leaves the panels as they are.
    ''' </summary>
    Protected Sub ChkDetallado_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkDetallado.CheckedChanged
        Dim tipoR As String
        tipoR = TipoReporte.SelectedItem.Value
        Select Case tipoR
            Case 0 'Movimientosxempresas
                PanelPendienteFacturar.Visible = ChkDetallado.Checked
        End Select

    End Sub
End Class
