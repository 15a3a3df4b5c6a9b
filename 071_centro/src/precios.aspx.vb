Imports System.Data.SqlClient
Public Class precios
    Inherits System.Web.UI.Page

    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents DatosProductos As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    'The designer needs it
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Forms Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '(Inicio) Obligatorio
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier kept in session and the one posted back in idenvalidar2 are both
            ' passed in, and the result replaces the session value.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The hidden field carries the current identifier to the next post of this page.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the response, so the rest of Page_Load does not run after a
            ' failure.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        '(Fin) Obligatorio

        Dim cmd As New SqlCommand
        Dim con As SqlConnection
        Dim da As SqlDataAdapter
        Dim dr As SqlDataReader
        Dim dset As DataSet
        Dim Conexion As String = Application("Conexion")
        Dim Consulta As String

        '(Inicio) Conectando con el Server
        Try
            con = New SqlConnection(Conexion)
            con.Open()
            cmd.Connection = con
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        '(Fin) Conectando con el Serve

        '(Inicio) Obteniendo los datos del usuario
        Try
            Consulta = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            cmd.CommandText = Consulta
            cmd.Parameters.AddWithValue("@Identificador", CStr(Session("idenvalidar")))
            dr = cmd.ExecuteReader()
            ' The Read result is not checked. With no matching row, or a null SobreNombre, the
            ' next line throws and the Catch sends the visitor to selvoto.asp.
            dr.Read()
            LUsuario.Text = dr("SobreNombre")
            ' The reader must be closed before the adapter below uses the same open connection.
            dr.Close()
        Catch
            Session("mensaje1") = "Usuario no Encontrado"
            Session("mensaje2") = "Conecte su Identificador"
            con.Close()
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Try
        '(Fin) Obteniendo los datos del usuario

        '(Inicio) Obteniendo los datos
        Try
            ' Only rows with Producto above zero are listed, ordered by Tipo descending, then
            ' Descripcion ascending.
            Consulta = "Select Descripcion, Precio From TProductos Where Producto > 0 Order By Tipo Desc, Descripcion"
            da = New SqlDataAdapter(Consulta, con)
            dset = New DataSet()
            da.Fill(dset, "TProductos")
            DatosProductos.DataSource = dset.Tables("TProductos").DefaultView
            DatosProductos.DataBind()
        Catch
            con.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=28&error=" & Err.Description)
        End Try
        con.Close()
        '(Fin) Obteniendo los datos
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Page_Load has already run the identifier check and the product query before this handler
        ' runs.
        Response.Redirect("/centro/selvoto.asp")
    End Sub
End Class
