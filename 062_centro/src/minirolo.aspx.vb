' On load, the page resolves a user identifier into session state, reads that user's SobreNombre
' from TUsuarios, then runs a version check through ClassSelvoto. A caught failure in the
' identifier or database steps redirects to the application's error page, with a code (1100, 1200
' or 0) and the error text in the query string. A failure in the version check is ignored. The
' lookup depends on Session("idenvalidar") being set first, because it is the query's only
' parameter.
Imports System
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Web.UI

Public Class WebForm1
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método; modifíquelo con el editor de códigos.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String


        '-----------------------------------------------------------
        ' Obtener el identificador
        '-----------------------------------------------------------
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID((Request.ServerVariables("REMOTE_ADDR")))
            ' The current session value and the posted idenvalidar2 field are both passed in. The
            ' result replaces the session value and is copied to the idenvalidar control, so it
            ' goes back with the page.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=0&err=1100&error=" + Err.Description)
        End Try
        ' A result of "0" counts as a rejected identifier and ends the request with err=1200.
        If Session("idenvalidar") = "0" Then Response.Redirect(Application("PaginaError") + "?back=0&err=1200&error=" + Err.Description)

        '-----------------------------------------------------------
        'Conexión
        '-----------------------------------------------------------
        Dim Conn As SqlConnection
        Dim Comm As New SqlCommand
        Dim dr As SqlDataReader
        Dim CadenaConexion As String = Application("Conexion")

        '--Establece la conexión con la base de datos y el comando
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Comm.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        '--Obtiene el sobrenombre del usuario
        Try
            sql = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            Comm.CommandText = sql
            Comm.Parameters.AddWithValue("@Identificador", Session("idenvalidar"))
            dr = Comm.ExecuteReader
            ' If no row matches, Read returns False and the field access below throws, so an
            ' unknown identifier reaches the Catch and redirects with err=1200.
            dr.Read()
            sql = dr("SobreNombre")
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=0&err=1200&error=" + Err.Description)
        Finally
            ' Finally closes the connection whether or not the lookup succeeded, before the
            ' version check starts.
            Conn.Close()
        End Try
        '-----------------------------------------------------------

        '----------------------------------------------------------------------
        ' Para VersionSelvoto
        '         Actualizacion: 141007
        '----------------------------------------------------------------------
        Try
            Dim index As New ClassSelvoto
            ' Exceptions from this call are swallowed, so a failed version check does not stop the
            ' page from loading.
            index.VerificarVersionSelvoto(CadenaConexion, "141007")
        Catch
            'No hace nada, es solo para ver si actualizo
        End Try
        '----------------------------------------------------------------------

    End Sub

End Class
