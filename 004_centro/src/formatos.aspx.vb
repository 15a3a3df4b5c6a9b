' Shows the invoice formats of the work center linked to the current session, and sends the user
' to the pages that edit or add a format. Page_Load refreshes the identification values in
' Session, copies them into hidden fields and checks permission with ClassSelvoto.Permiso. It
' tries up to four codes in turn and stops at the first that does not return -1. On the first
' request DoDataBind finds the center from the workstation identifier and fills the grid, and
' paging calls it again. The hidden fields adaptador and idenvalidar carry the session values into
' the query strings of the edit and add pages.
Imports System.Data
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.BaseValidator
Imports System.Data.SqlClient
Imports System

Public Class formatos
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Receives the identifier that Page_Load stores in Session, and is appended to the redirects
    ''' in DatosFormatos_EditCommand and BtnAlta_Click.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Set from Session("IDSession") on every load and forwarded in the same redirects as
    ''' idenvalidar.
    ''' </summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocialCentro As Global.System.Web.UI.WebControls.Label
    Protected WithEvents BtnAlta As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCerrar As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Filled by DoDataBind; its first cell supplies the NumFormatoFactura used by
    ''' DatosFormatos_EditCommand.
    ''' </summary>
    Protected WithEvents DatosFormatos As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, so the identification and permission checks
    ''' always run before any button or grid handler.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cadena de Identificación
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The new identifier comes from the connection string, the session ID, the previous
            ' identifier and the posted idenvalidar2. Any exception goes to the error page with
            ' code 1100 and the error text.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Me.Application("Conexion"), Me.Session("IDSession"), Me.Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        ' Adaptador
        Try
            ' The adapter value is the session ID itself; DoDataBind later uses it as the
            ' workstation Identificador in its SQL.
            Session("adaptador") = Session("IDSession")
            Me.adaptador.Value = Session("adaptador")
        Catch
            Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        ' Opens a connection only to confirm the database is reachable; nothing is executed on
        ' cmdTmp here.
        Dim cmdTmp As New SqlCommand
        Dim cnnConexion As SqlConnection
        Dim sConnectionString As String = CType(Application("Conexion"), String)

        Try
            'Conectar a la base de datos SQL Server.
            cnnConexion = New SqlConnection(sConnectionString)
            cnnConexion.Open()

            'Crear el comando con el stored procedure y conexion a la Base de datos.
            cmdTmp.Connection = cnnConexion
        Catch
            ' The redirect carries the database and server names taken from Application, so the
            ' error page can say which connection failed.
            Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Err.Description)
        End Try
        ' Closed right away; DoDataBind opens its own connection.
        cnnConexion.Close()

        Dim cRutinasSelvoto As New ClassSelvoto
        ' Permission is tried with code 73, then 75, 77 and 79, each only when the previous one
        ' returned -1. Per the inline comments, 0 means not connected, 1 granted and 2 suspended.
        ' For example, if 73 returns -1 and 75 returns 1, LUsuario gets the nickname and checking
        ' stops. Any other value matches no Case and the page goes on loading.
        Select Case cRutinasSelvoto.Permiso(CType(Application("Conexion"), String), Session("idenvalidar"), 73)
            Case 0 'No Conectado
                ' Line breaks are removed from Err.Description with Codificar.QuitarCambioDeLinea
                ' before it is put in the query string.
                Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1 ' Sin Privilegios
                Select Case cRutinasSelvoto.Permiso(CType(Application("Conexion"), String), Session("idenvalidar"), 75)
                    Case 0 'No Conectado
                        Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case -1 ' Sin Privilegios
                        Select Case cRutinasSelvoto.Permiso(CType(Application("Conexion"), String), Session("idenvalidar"), 77)
                            Case 0 'No Conectado
                                Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                            Case -1 ' Sin Privilegios
                                Select Case cRutinasSelvoto.Permiso(CType(Application("Conexion"), String), Session("idenvalidar"), 79)
                                    Case 0 'No Conectado
                                        Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                                    Case -1 ' Sin Privilegios
                                        ' Only reached when all four codes return -1; the four
                                        ' Session messages are what the page opened by the
                                        ' redirect below is given, with mensaje4 left empty.
                                        Session("mensaje1") = "Usuario no tiene Privilegios"
                                        Session("mensaje2") = "Privilegio Denegado: Formato Factura"
                                        Session("mensaje3") = "Opcion: Facturacion Contado, Debito, Credito, Rapida"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                                    Case 1 ' Tiene Privilegios Bien
                                        ' SobreNombre is read from the same instance right after
                                        ' Permiso returns 1.
                                        LUsuario.Text = cRutinasSelvoto.SobreNombre
                                    Case 2 'Usuario Suspendido
                                        Session("mensaje1") = "Usuario Suspendido"
                                        Session("mensaje2") = "Pongase en Contacto con"
                                        Session("mensaje3") = "el Administrador del Sistema"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                                End Select
                            Case 1 ' Tiene Privilegios Bien
                                LUsuario.Text = cRutinasSelvoto.SobreNombre
                            Case 2 'Usuario Suspendido
                                Session("mensaje1") = "Usuario Suspendido"
                                Session("mensaje2") = "Pongase en Contacto con"
                                Session("mensaje3") = "el Administrador del Sistema"
                                Session("mensaje4") = ""
                                Response.Redirect("/centro/selvoto.asp?mensaje=1")
                        End Select
                    Case 1 ' Tiene Privilegios Bien
                        LUsuario.Text = cRutinasSelvoto.SobreNombre
                    Case 2 'Usuario Suspendido
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Session("mensaje4") = ""
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1 ' Tiene Privilegios Bien
                LUsuario.Text = cRutinasSelvoto.SobreNombre
            Case 2 'Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The grid is bound only on the first load; on postbacks its view state keeps the rows,
        ' and the paging handler rebinds explicitly.
        If Not Page.IsPostBack Then
            DoDataBind()
            ' When the request has MostrarFactura=1, a script opens FacturaPrevia.txt from the
            ' FolderFacturas folder in a new window. Server.MapPath gives a physical path, and its
            ' backslashes become forward slashes for the URL, so C:\x\FacturaPrevia.txt becomes
            ' C:/x/FacturaPrevia.txt.
            If Request("MostrarFactura") = "1" Then
                Response.Write("<script>" _
                & "window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & Replace(Server.MapPath(Application("FolderFacturas") & "FacturaPrevia.txt"), "\", "/") & "','FacturaPrevia','resizable=no,width=1024,height=700,left=0,top=0');" _
                & "</script>")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses one connection for two steps: it reads the center number and name, then loads that
    ''' center's formats into the grid. The Finally of the second step closes the connection.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim cmdExcuteAdapter As SqlDataAdapter 'CREAR
        Dim cmdTmp As New SqlCommand
        Dim cnnConexion As SqlConnection = Nothing
        Dim dtsSetParaGrid As DataSet 'CREAR
        Dim dtrElementos As SqlDataReader
        Dim sSQL As String = Nothing
        Dim sConnectionString As String = CType(Application("Conexion"), String)

        Try
            'Conectar a la base de datos SQL Server.
            cnnConexion = New SqlConnection(sConnectionString)
            cnnConexion.Open()
            'Crear el comando con el stored procedure y conexion a la Base de datos.
            cmdTmp.Connection = cnnConexion
        Catch
            Me.Response.Redirect(Me.Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Me.Application("BD") & ", Servidor: " & Me.Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' Averigua el Centro, para obtener su siglas.
            sSQL = "Select NumCentro, RazonSocial From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
            cmdTmp.CommandText = sSQL
            cmdTmp.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString())
            dtrElementos = cmdTmp.ExecuteReader
            dtrElementos.Read()
            ' CNumCentro.Text is the parameter of the grid query below, so this lookup must run
            ' first.
            Me.CNumCentro.Text = dtrElementos.Item("NumCentro")
            Me.LRazonSocialCentro.Text = dtrElementos.Item("RazonSocial")
            ' The reader is closed before the adapter reuses the same connection, because Fill
            ' cannot run while a reader is open on it.
            dtrElementos.Close()
        Catch
            cnnConexion.Close()
            Me.Response.Redirect("/centro/gasolinera/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        End Try

        Try
            ' ------------------------------- Grids ------------------------------------------
            ' Datos del Grid 
            sSQL = "Select *, Siglas=(Select Siglas From TCentrosSelvoto Where NumCentro = TTFormatoFactura.NumCentro) From TTFormatoFactura Where NumCentro = @NumCentro and NumFormatoFactura > 0 Order by Descripcion"
            cmdExcuteAdapter = New SqlDataAdapter(sSQL, cnnConexion) 'CREAR
            cmdExcuteAdapter.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentro.Text)
            dtsSetParaGrid = New DataSet 'CREAR
            ' Fill uses the connection that is already open and leaves it open; the Finally below
            ' closes it.
            cmdExcuteAdapter.Fill(dtsSetParaGrid, "TTFormatosFactura") 'CREAR
            Me.DatosFormatos.DataSource = dtsSetParaGrid.Tables("TTFormatosFactura").DefaultView 'CREAR
            Me.DatosFormatos.DataBind()
        Catch
            ' The SQL text is added to the error redirect, with back=-2 instead of the -1 used
            ' elsewhere.
            Me.Response.Redirect(Me.Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & sSQL)
        Finally
            cnnConexion.Close()
        End Try
    End Sub

    Private Sub DatosFormatos_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFormatos.PageIndexChanged
        ' The grid keeps no data source between requests, so the new page index is set first and
        ' the data is then reloaded and rebound.
        Me.DatosFormatos.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    Private Sub DatosFormatos_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFormatos.EditCommand
        ' The first cell's text is sent as NumFormatoFactura, and the hidden-field values are
        ' forwarded so the edit page gets the same adaptador and idenvalidar.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/facturacion/formatos/formato_factura.aspx?NumFormatoFactura=" & e.Item.Cells(0).Text & "&adaptador=" & Me.adaptador.Value & "&idenvalidar=" & Me.idenvalidar.Value)
        End If
    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' The add page gets the same adaptador and idenvalidar values as the edit page, but no
        ' format number.
        Response.Redirect("/centro/facturacion/formatos/alta_formato.aspx?adaptador=" & Me.adaptador.Value & "&idenvalidar=" & Me.idenvalidar.Value)
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        ' Returns to the main page without a mensaje parameter.
        Response.Redirect("/centro/selvoto.asp")
    End Sub

End Class
