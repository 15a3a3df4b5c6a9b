Partial Public Class index_remoto
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Assigned only by the derived page's tree build in FrameworkInitialize; Nothing before that
    ''' runs.
    ''' </summary>
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
    ''' <summary>
    ''' The build sets no Text; Page_Load fills them with the centre's data.
    ''' </summary>
    Protected WithEvents LNumEs As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LTelefono As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFax As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' Reads one centre row and copies its columns into the labels; a failure at either stage,
    ''' connecting or querying, redirects to the page named by Application "PaginaError", with
    ''' different back and err codes for each stage.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As SqlClient.SqlConnection
        Dim com As New SqlClient.SqlCommand()
        Dim cadSQL As String
        Dim dr As SqlClient.SqlDataReader
        Dim BDConexion As String = CType(Application.Item("Conexion"), String)
        Try
            cn = New SqlClient.SqlConnection(BDConexion)
            cn.Open()
            com.Connection = cn
        Catch
            ' The ref value carries the database and server names from Application state, followed
            ' by the error description.
            Response.Redirect((Application.Item("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: ") + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Excludes NumCentro 0 and 'BORRADO.' rows. Direccion is the trimmed address plus '
            ' Col. ' plus Colonia, and Ciudad gets the TEstados description appended with no
            ' separator.
            cadSQL = "Select NumCentro, RazonSocial, IVA, Siglas, RFC, Direccion=LTrim(RTrim(Direccion))+' Col. '+Colonia, Ciudad=Ciudad+(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), Telefono, Fax " & _
                    "From TCentrosSelvoto Where NumCentro > 0 and RazonSocial <> 'BORRADO.'"
            com.CommandText = cadSQL
            dr = com.ExecuteReader()
            ' With no matching row, the first Item access throws and the Catch redirects; with
            ' several rows, the first one returned is shown, since there is no ORDER BY.
            dr.Read()
            ' CStr throws on DBNull, so a null column also ends in the Catch.
            LNumEs.Text = CStr(dr.Item("NumCentro"))
            LRazonSocial.Text = CStr(dr.Item("RazonSocial"))
            LSiglas.Text = CStr(dr.Item("Siglas"))
            LDireccion.Text = CStr(dr.Item("Direccion"))
            LCiudad.Text = CStr(dr.Item("Ciudad"))
            LTelefono.Text = CStr(dr.Item("Telefono"))
            LFax.Text = CStr(dr.Item("Fax"))
            LRFC.Text = CStr(dr.Item("RFC"))
            dr.Close()
        Catch
            ' Unlike the connection stage, cadSQL is passed as the second argument.
            Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
        Finally
            'Liberando los recursos
            cn.Close()
            cn = Nothing
        End Try
    End Sub

End Class
