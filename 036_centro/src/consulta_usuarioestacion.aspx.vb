' Shows one remote user's record, chosen by the NumUsuarioRemoto request value, as read-only
' labels and checkboxes. On load it refreshes the session identifiers, opens a connection from the
' application's connection string, checks permission 112 through ClassSelvoto, then queries
' TUsuariosRemoto and fills the controls. Failures redirect to the configured error page with a
' code and the error text.
Imports System.Data.SqlClient
Public Class consulta_usuarioestacion
  Inherits System.Web.UI.Page

  Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
    'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
    'No la modifique con el editor de código.
    InitializeComponent()
  End Sub

#Region " Código generado por el Diseñador de Web Forms "

  'El Diseñador de Web Forms requiere esta llamada.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

  End Sub

#End Region

  Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim szSql As String
    Dim Conection As String
    Dim Sqlcmd As SqlCommand
    Dim SqlConn As SqlConnection
    Dim reader As SqlDataReader
    Dim oPermiso As ClassSelvoto

    Try
      ' The session identifier is rebuilt on every request from the client's remote address, and
      ' the resulting idenvalidar value is copied into the page control of the same name.
      Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
      Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), _
        Session("idenvalidar"), Request("idenvalidar2"), 1)
      idenvalidar.Value = Session("idenvalidar")
    Catch
      Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
    End Try

    Sqlcmd = New SqlCommand()
    Conection = Application("Conexion")

    CNumUsuarioRemoto.Text = Request("NumUsuarioRemoto")

    Try
      SqlConn = New SqlConnection(Conection)
      SqlConn.Open()
      Sqlcmd.Connection = SqlConn
    Catch
      Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & _
          ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
    End Try

    'verificar que este logeado con los permisos
    oPermiso = New ClassSelvoto

    ' The result picks the branch: 0 goes to the error page, -1 means no privilege, 2 means
    ' suspended, 1 shows the user's nickname; any other value falls through and loading continues.
    Select Case oPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
      Case 0
        Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & _
            ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
      Case -1
        Session("mensaje1") = "Usuario no tiene Privilegios"
        Session("mensaje2") = "Privilegio Denegado: Consulta Usuario de Estacion"
        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
      Case 1
        LUsuario.Text = oPermiso.SobreNombre
      Case 2
        Session("mensaje1") = "Usuario Suspendido"
        Session("mensaje2") = "Pongase en Contacto con"
        Session("mensaje3") = "el Administrador del Sistema"
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Select

    Try
      ' The correlated subquery swaps the EstadoOper code for its TTEstadoOper description, so the
      ' label shows text.
      szSql = "Select Nombre, SobreNombre, NumEs, CodAccesoRem, Reportes, VentasManuales, " & _
          "EstadoOper=(Select Descripcion From TTEstadoOper " & _
          "Where EstadoOper = TUsuariosRemoto.EstadoOper) " & _
          "From TUsuariosRemoto Where NumUsuarioRemoto = @NumUsuarioRemoto"

      Sqlcmd.CommandText = szSql
      Sqlcmd.Parameters.AddWithValue("@NumUsuarioRemoto", CNumUsuarioRemoto.Text)
      reader = Sqlcmd.ExecuteReader()
      ' Only the first row is used; with no matching row the field reads below throw, and the
      ' Catch redirects with err 164.
      reader.Read()

      LNombre.Text = reader("Nombre")
      LSobreNombre.Text = reader("SobreNombre")
      LNumEs.Text = reader("NumEs")
      LCodAccesoRem.Text = reader("CodAccesoRem")
      LEstadoOper.Text = reader("EstadoOper")

      ' A flag equal to 1 ticks item 0 (Reportes) or item 1 (VentasManuales); any other value
      ' leaves it unticked.
      If reader("Reportes") = 1 Then
        ChkPermisos.Items.Item(0).Selected = True
      End If

      If reader("VentasManuales") = 1 Then
        ChkPermisos.Items.Item(1).Selected = True
      End If

      reader.Close()

    Catch
      Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & CNumUsuarioRemoto.Text & _
                "&error=" & Err.Description & "&sql=" & szSql)
    Finally
      ' Runs on success and failure alike, so the connection is closed either way.
      If Not reader Is Nothing Then
        reader.Close()
      End If
      SqlConn.Close()
    End Try


  End Sub

End Class
