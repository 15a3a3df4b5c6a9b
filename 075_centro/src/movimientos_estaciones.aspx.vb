Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports System.Data.SqlClient

Partial Public Class movimientos_estaciones
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del marcador de posición.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    'Introducir aquí el código de usuario para inicializar la página
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
            ' The hidden field sends the identifier back as idenvalidar2, which feeds the next
            ' ObtenerIdentificador call.
            idenvalidar.Value = Session("idenvalidar")  ' esto se hace para validar la navegacion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim selvoto As New ClassSelvoto

        'validando si tiene permiso de entrar, permiso numero 13
        Select Case selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + _
                                Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                'esto significa que no tien permisos
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Ventas de Combustibles Manuales"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresas"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                'si tiene privilegios
                'aqui obtenemos el numero de usuario
                CNumUsuario.Text = selvoto.NumUsuario

            Case 2 'esto significa que el usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' Binding only on the first load keeps the grid rows in view state. The station link
        ' handler reads its cell from those rows after the postback.
        If Not Page.IsPostBack Then
            'esta es la manera correcta en la que funciona el mantener en cache tus webForms
            'en el dobindDataBind se pusieron todas las instrucciones que pueden cargar el webform
            'la manera "nueva" de controlar las vistas en el cache mediante asp.net
            DoDataBind()
        End If


    End Sub

    Protected Sub DoDataBind()

        Dim ConnString As String = Application("Conexion")

        'abriendo base de datos
        Dim cn As SqlConnection
        Try
            cn = New SqlConnection(ConnString)
            cn.Open()
        Catch
            'error con la conexion al servidor
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + _
                            Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim StrSQL As String
        Try
            StrSQL = "Select 	NumEs, RazonSocial, DirIPConexion " & _
                    "From TEstaciones " & _
                    "Where NumEs > 0 and RazonSocial <> 'BORRADO.' " & _
                    "Order By RazonSocial"

            Dim da As New SqlDataAdapter(StrSQL, cn)
            Dim ds As New DataSet()
            ' The table name "TEmpresas" must match the lookup on the next line.
            da.Fill(ds, "TEmpresas")
            Me.DatosEmpresa.DataSource = ds.Tables("TEmpresas").DefaultView
            Me.DatosEmpresa.DataBind()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrSQL))

        Finally
            ' The connection is closed even when the catch block redirects.
            cn.Close()
        End Try

        ' Zero items means no station passed the filter, so the title says so instead of
        ' showing an empty grid.
        If Me.DatosEmpresa.Items.Count = 0 Then
            Titulo.Text = "Ningan Estacion Configurada"
        End If

    End Sub
    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        ' Cells(2) is the third grid column and must stay the station's DirIPConexion, or the
        ' link points to the wrong host. Its value is read back from view state on postback.
        Response.Redirect("http://" & Trim(e.Item.Cells(2).Text) & "/radecred/gasolinera/consultas/movimientos/movimiento.aspx")
    End Sub

End Class
