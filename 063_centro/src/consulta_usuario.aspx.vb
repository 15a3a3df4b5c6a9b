' Shows a read-only view of one user record, chosen by the NumUsuario request value, together with
' the options that user is authorized for. Page_Load first refreshes the session identifier values
' and opens a SqlConnection from the application's connection string. It then checks the caller's
' permission before running any query. Each failure redirects to the application's error page with
' a numeric code. One SqlCommand and its @NumUsuario parameter serve both queries. The cancel
' button returns to the user list, carrying the identifier and the user number.
Imports System.Data.SqlClient

Partial Class consulta_usuario
    Inherits System.Web.UI.Page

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

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Session("idenvalidar") is both input and output: its previous value and the posted
            ' idenvalidar2 go to ObtenerIdentificador, and the result replaces it. It is then
            ' copied into the hidden field, so the next postback and the cancel link carry it.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & 1100 & "&error=" & Err.Description)
        End Try
        Dim Comando As New System.Data.SqlClient.SqlCommand
        Dim Conexion As SqlConnection
        Dim rs As SqlDataReader
        Dim sql As String
        Dim CC As String = Application("Conexion")
        CNumUsuario.Text = Request("NumUsuario")
        Try
            Conexion = New SqlConnection(CC)
            ' Disposal is tied to the page's Unload event, so the connection is disposed when the
            ' page unloads, whether or not execution reaches Conexion.Close at the end.
            AddHandler Me.Unload, Sub(s, a) Conexion.Dispose()
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & 0 & "&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        Dim Identificado As New ClassSelvoto
        ' Code 0 goes to the error page. Codes -1 and 2 set three session messages and redirect to
        ' selvoto.asp. Code 1 shows the caller's SobreNombre. Any other value takes no branch, and
        ' the queries still run.
        Select Case Identificado.Permiso(Application("Conexion"), Session("idenvalidar"), 44)
            Case 0 : Response.Redirect(Application("PaginaError") & "?back=-1&err=" & 0 & "&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Consulta Usuario"
                Session("mensaje3") = "Opcion: Consultar Usuario"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                Me.LUsuario.Text = Identificado.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        Try
            ' The parameter is added once here and is reused unchanged by the options query below;
            ' only CommandText changes between the two queries.
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            sql = "Select	Identificador, Nombre, SobreNombre, " & _
                   "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper = TUsuarios.EstadoOper) " & _
                   "From TUsuarios Where NumUsuario = @NumUsuario"
            Comando.CommandText = sql
            rs = Comando.ExecuteReader
            ' The result of Read is not checked; if no user matches, reading the columns throws
            ' and the Catch redirects with code 164.
            rs.Read()
            Me.CIdentificador.Text = rs("Identificador")
            Me.CNombre.Text = rs("Nombre")
            Me.CSobreNombre.Text = rs("SobreNombre")
            Me.CEstadoOper.Text = rs("EstadoOper")
            rs.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & 164 & "&ref=" & CNumUsuario.Text & "&error=" & Err.Description & "&sql=" & sql)
        End Try
        Try
            sql = "Select Descripcion, Nivel From TOpciones Where Opcion in (Select Opcion From TOpcionesAut Where NumUsuario = @NumUsuario )"
            Comando.CommandText = sql
            rs = Comando.ExecuteReader
            While rs.Read
                Dim z, niv As Integer
                Dim cad As String = ""
                niv = rs("Nivel")
                ' Each level adds one dot before the description. For example, Nivel 2 with
                ' Descripcion "Altas" lists as "..Altas"; Nivel 0 or less adds no dots.
                For z = 1 To niv
                    cad = cad & "."
                Next
                cad = cad + rs("Descripcion")
                Me.OpcionesAut.Items.Add(cad)
            End While
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=" & 172 & "&ref=" & "Usuario: " & CNumUsuario.Text & "&error=" & Err.Description & "&sql=" & sql)
        Finally
            rs.Close()
        End Try
        Conexion.Close()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' The opcion value 44 is the same number passed to Permiso above.
        Response.Redirect("/centro/usuarios/listar_usuarios.aspx?opcion=44&idenvalidar=" & idenvalidar.Value & "&NumUsuario=" & CNumUsuario.Text)
    End Sub
End Class
