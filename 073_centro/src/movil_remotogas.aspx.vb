Imports System.Data.SqlClient
Public Class movil_remotogas
    Inherits System.Web.UI.Page

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del marcador de posición.
    'No se debe eliminar o mover.
    Protected WithEvents Form1 As System.Web.UI.HtmlControls.HtmlForm


    'NOTA: el Diseñador de Web Forms requiere el siguiente método.
    'No se puede modificar utilizando el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        If Request("Bandera") = "1" Then
            Dim rc As New RemotoGas
            rc.ValidarUsuarioRemoto(Application("Conexion"), Request("na"), Request("ad"))
            Session("NumUsuarioRemoto") = rc.NumUsuarioRemoto
            Session("NumEs") = rc.NumEs
            Session("SobreNombre") = rc.SobreNombre
            Session("Reportes") = rc.Reportes
            Session("VentasManuales") = rc.VentasManuales
            Session("RazonSocialES") = rc.RazonSocialES
            Session("Regresar") = Request("re")
            Response.Write("numusuarioremoto" + Session("NumUsuarioRemoto").ToString + "<br>")
            Response.Write("numes" + Session("NumEs").ToString + "<br>")
            Response.Write("sobrenombvre" + Server.HtmlEncode(Convert.ToString(Session("SobreNombre"))) + "<br>")
            Response.Write("reportes" + Session("Reportes").ToString + "<br>")
            Response.Write("ventas manuales" + Session("VentasManuales").ToString + "<br>")
            Response.Write("razonsocvial" + Server.HtmlEncode(Convert.ToString(Session("RazonSocialES"))) + "<br>")
            Response.Write("Regresar" + Server.HtmlEncode(Convert.ToString(Session("Regresar"))) + "<br>")
            Response.Redirect("/centro/remotogas/selvoto_remotogas.aspx")
        End If
    End Sub
End Class
