' Checks the caller's rights on every load and, on the first load only, fills the screen with the
' work center name and the list of databases. Page_Load first refreshes the session identifiers
' kept in the hidden fields idenvalidar and adaptador. It then asks ClassSelvoto about privilege
' 63 and redirects away on the results 0, -1 and 2. DoDataBind reads the center name and binds
' DatosBD, running both queries on one connection. Picking a row through the grid's edit command,
' or closing the page, sends the user back to the page stored in Session("RegresarBD").
Imports System.Data.SqlClient
''' <summary>
''' Lets a user holding privilege 63 pick a jalvero database. The choice is stored in
''' Session("BD"), and the user returns to Session("RegresarBD").
''' </summary>
Public Class BD
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique utilizando el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'idenvalidar
        Try
            Session("CadenaLID") = ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is obtained from the stored value and the posted idenvalidar2 field,
            ' and it is copied into the hidden field so the next post-back carries it.
            Session("idenvalidar") = ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + QuitarCambioDeLinea(Err.Description))
        End Try

        'adaptador
        Try
            ' adaptador holds the session ID; DoDataBind later uses it to find the workstation's
            ' center.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + QuitarCambioDeLinea(Err.Description))
        End Try

        Dim OClassSelvoto As New ClassSelvoto

        'Valida que tenga privilegios de seguridad
        Select Case OClassSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0 ' Error al verificar sus privilegios
                Response.Redirect(Application("PaginaError") + _
                                  "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                                   ", Servidor: " + Application("Servidor") + _
                                  "&error=" + QuitarCambioDeLinea(Err.Description))
            Case -1 ' El usuario no tiene permisos
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivos Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                LUsuario.Text = OClassSelvoto.SobreNombre
            Case 2 ' Usuario suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' Binding happens only on the first request, so post-backs do not rebuild the grid before
        ' its edit command handles the clicked row.
        If Not Page.IsPostBack Then
            DoDataBind()
        End If

    End Sub

    Protected Sub DoDataBind()
        Dim CatBD As SqlDataAdapter
        Dim Comando As New SqlCommand
        Dim Conexion As SqlConnection = Nothing

        Dim ConexionZ, SQLStr As String

        ConexionZ = Application("Conexion")
        SQLStr = ""
        Try
            ' If opening the connection fails, the user is redirected to the error page, which is
            ' given the server and database names from Application.
            Conexion = New SqlConnection(ConexionZ)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + _
                              "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                               ", Servidor: " + Application("Servidor") + _
                              "&error=" + QuitarCambioDeLinea(Err.Description))

        End Try
        Dim RegActuales As Integer
        Dim Lector As SqlDataReader = Nothing

        Try

            ' A positive NumCentro in the request selects that center directly. Otherwise the
            ' center is found through the workstation whose identificador equals the session ID. A
            ' non-numeric NumCentro makes CDbl throw into the Catch below.
            If CDbl(Request("NumCentro")) > 0 Then
                SQLStr = "Select NumCentro, RazonSocial, Siglas, RFC From TCentrosSelvoto Where NumCentro = @NumCentro"
                Comando.Parameters.AddWithValue("@NumCentro", Request("NumCentro").ToString)
            Else
                SQLStr = "Select NumCentro, RazonSocial From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where identificador = @identificador)"
                Comando.Parameters.AddWithValue("@identificador", adaptador.Value.ToString)
            End If

            Comando.CommandText = SQLStr
            Lector = Comando.ExecuteReader()
            ' The result of Read is not checked. When no row matches, the column access throws,
            ' the Catch puts the HTML-encoded message in Titulo, and the database list is still
            ' loaded.
            Lector.Read()
            RegActuales = CType(Lector("NumCentro"), Integer)
            CRazonSocialES.Text = Trim(CType(Lector("RazonSocial"), String))
            Lector.Close()

        Catch
            Titulo.Text = Server.HtmlEncode(Err.Description)
            ' The adapter below uses the same connection, so the reader is closed on the error
            ' path as well as the success path.
            If Lector IsNot Nothing Then
                Lector.Close()
            End If
        End Try


        Try

            ' Only databases named jalvero... are listed, oldest first by creation date.
            SQLStr = "Select * From master.dbo.sysdatabases Where name like 'jalvero%' and name <> 'radecbak' Order by crdate "

            CatBD = New SqlDataAdapter(SQLStr, Conexion)

            Dim dsBD As DataSet = New DataSet()
            ' TSeriesFact is only the key of the table inside dsBD, and the same name is used to
            ' read the table back for binding.
            CatBD.Fill(dsBD, "TSeriesFact")

            DatosBD.DataSource = dsBD.Tables("TSeriesFact").DefaultView
            DatosBD.DataBind()

        Catch
            Response.Redirect(Application("PaginaError") + _
                              "?back=-2&err=-1&error=" + QuitarCambioDeLinea(Err.Description, SQLStr))
        Finally
            ' This runs whether or not the list query fails, so the connection opened above is
            ' closed once per DoDataBind.
            Conexion.Close()
            Conexion = Nothing

        End Try

    End Sub

    Private Sub DatosBD_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosBD.EditCommand
        ' The cell text is compared as a string. For example, "jalvero1" > "0" is True because
        ' letters sort after digits, while an empty cell gives False and leaves Session("BD")
        ' unchanged, with no redirect.
        If e.Item.Cells.Item(0).Text > "0" Then
            Session("BD") = e.Item.Cells.Item(0).Text

            Response.Redirect(Session("RegresarBD"))
        End If
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        ' Closing returns the user without changing Session("BD").
        Response.Redirect(Session("RegresarBD"))
    End Sub
End Class
