Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI.Page
Imports System.Web.SessionState
Imports System.Web.UI
''' <summary>
''' Edits or creates a text-report format, a named row in TFormatosRepTexto whose Formato text is a
''' run of bracketed column tokens. Page_Load runs on every request: it first resolves the access
''' identifier and checks permission 63 through ClassSelvoto. Only on the first display of an
''' existing format does it load the name and split Formato into tokens for the Columnas list.
''' BtnAceptar_Click fires after Page_Load on postback; it writes the format and a TBitacora audit
''' row in one transaction, then returns to the format list. CNumFormato, filled from the request's
''' NumFormato value on each load, decides whether the save updates or inserts.
''' </summary>
Public Class modifica_formato
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CNumFormato As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CNombre As System.Web.UI.WebControls.TextBox
    Protected WithEvents VNombre As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RENombre As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents Columnas As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente método
    'No se debe modificar con el Editor de código..
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region
    '---- Sección Permisos -----
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--- Obtene la cadena de Control de Acceso ----
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is rebuilt on each request from the session's previous value and the
            ' posted idenvalidar2 field, then copied into the page's idenvalidar hidden field.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim Comando As New SqlClient.SqlCommand
        Dim Conexion As SqlClient.SqlConnection
        Dim DR As SqlClient.SqlDataReader
        Dim SQL As String
        Dim ConexionH As String = Application("Conexion")

        ' This runs on every request, postbacks included, so an empty or absent NumFormato makes
        ' the save an insert, and any other value makes it an update of that number.
        CNumFormato.Text = Request("NumFormato")
        Try
            Conexion = New SqlClient.SqlConnection(ConexionH)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Dim Permiso As ClassSelvoto
        Permiso = New ClassSelvoto
        ' Only result 1 lets the page go on and fills the user fields. Result 0 goes to the error
        ' page, while -1 and 2 set three session messages and go to selvoto.asp; each redirecting
        ' branch closes the connection first.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                ' CNumUsuario keeps the user number that BtnAceptar_Click later writes to
                ' TBitacora.
                LUsuario.Text = Permiso.SobreNombre
                CNumUsuario.Text = Permiso.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        '---- Fin de Sección de Permisos -----
        Dim Formato As String
        ' Loading is skipped on postback so the name the user typed is not overwritten, and a new
        ' format with an empty number has nothing to load.
        If Not Page.IsPostBack And CNumFormato.Text <> "" Then
            Try
                SQL = "Select" & vbTab & "Nombre, Formato From TFormatosRepTexto Where NumFormato = @NumFormato"
                Comando.CommandText = SQL
                Comando.Parameters.AddWithValue("@NumFormato", CNumFormato.Text)
                DR = Comando.ExecuteReader()
                ' The result of Read is not checked, so when no row matches, reading the columns
                ' raises and the catch sends the user to error 164.
                DR.Read()
                CNombre.Text = Trim(DR("Nombre"))
                Formato = Trim(DR("Formato"))
                DR.Close()
            Catch
                Conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=164&ref=" + CNumUsuario.Text + "&error=" + Err.Description + "&sql=" + SQL)
            End Try
            '-- Modulo para cargar las variabeles del formato a la lista de columnas
            Try
                Dim Final As Integer
                Dim Inicio As Integer = 0
                ' Each pass finds the next "[" and the following "/]" and adds the text from one
                ' to the other inclusive, hence the +2. For "[A/][B/]": Inicio 0 and Final 2 add
                ' "[A/]"; the next "[" is at 4 and Final 6 adds "[B/]"; no further "[" gives -1
                ' and the loop stops. Text outside the brackets is dropped.
                While Inicio > -1
                    Inicio = Formato.IndexOf("[", Inicio)
                    If Inicio = -1 Then Exit While
                    Final = Formato.IndexOf("/]", Inicio)
                    If Final > 0 Then
                        Columnas.Items.Add(Formato.Substring(Inicio, (Final - Inicio + 2)))
                    End If
                    ' Searching on from Final rather than from Inicio skips any "[" that sits
                    ' inside a token before its closing "/]".
                    Inicio = Formato.IndexOf("[", Final)
                End While
            Catch
                Conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=172&ref=Opciones Autorizadas del Usuario Modificado&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SQL))
            Finally
                DR.Close()
            End Try
        End If
        Conexion.Close()
    End Sub

    

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Comando As New SqlClient.SqlCommand
        Dim Conexion As SqlClient.SqlConnection
        Dim DR As SqlClient.SqlDataReader
        Dim SQL, SQL2 As String
        Dim ConexionH As String = Application("Conexion")
        ' The transaction ties the format write to its audit row, and every failure path rolls
        ' back before redirecting, so neither row is kept without the other.
        Dim TrA As SqlClient.SqlTransaction
        Try
            Conexion = New SqlClient.SqlConnection(ConexionH)
            Conexion.Open()
            TrA = Conexion.BeginTransaction
            Comando.Connection = Conexion
            Comando.Transaction = TrA
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        ' Both branches use the same audit insert and differ only in the description, which takes
        ' just the first 20 characters of the name.
        If CNumFormato.Text <> "" Then												 'Si es modificacion
            SQL = "Update TFormatosRepTexto set  Nombre = @Nombre, Formato = @Formato Where NumFormato = @NumFormato"
            SQL2 = "Insert Into TBitacora (NumUsuario, NumFormato, Descripcion) Values (@NumUsuario, @NumFormato, @Descripcion)"
            Comando.Parameters.AddWithValue("@Descripcion", "Modif de Formato Reporte Archivo Texto: " & Left(CNombre.Text, 20))
        Else
            SQL = "Insert Into TFormatosRepTexto (Nombre, Formato)  values (@Nombre, @Formato)"
            SQL2 = "Insert Into TBitacora (NumUsuario, NumFormato, Descripcion) Values (@NumUsuario, @NumFormato, @Descripcion)"
            Comando.Parameters.AddWithValue("@Descripcion", "Alta de Formato Reporte Archivo Texto: " & Left(CNombre.Text, 20))
        End If
        Comando.Parameters.AddWithValue("@Nombre", CNombre.Text)
        ' The posted Columnas values arrive joined by commas. Removing the commas between brackets
        ' rebuilds the token run that Page_Load parses, so "[A/],[B/]" becomes "[A/][B/]", and
        ' appending "" turns a missing value into an empty string.
        Comando.Parameters.AddWithValue("@Formato", Replace(Request("Columnas"), "],[", "][", 1) & "")
        ' For an insert this holds the empty text until the new identity replaces it below; the
        ' insert statement itself does not use it.
        Comando.Parameters.AddWithValue("@NumFormato", CNumFormato.Text)
        Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        Try
            Comando.CommandText = SQL
            Comando.ExecuteNonQuery()
            If CNumFormato.Text = "" Then
                ' @@IDENTITY is read on the same connection and transaction right after the
                ' insert, so the audit row gets the new format's number.
                Comando.CommandText = "Select @@IDENTITY as ident"
                DR = Comando.ExecuteReader
                DR.Read()
                Comando.Parameters("@NumFormato").Value = DR("ident").ToString
                DR.Close()
            End If
        Catch
            TrA.Rollback()
            Conexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=244&ref=" + CNumUsuario.Text + "&error=" + Err.Description + "&sql=" + SQL)
        End Try
        Try
            ' The audit insert reuses the parameter set already bound for the first statement, so
            ' it carries the user number and the format number, including a freshly read identity.
            Comando.CommandText = SQL2
            Comando.ExecuteNonQuery()
        Catch
            TrA.Rollback()
            Conexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificar Usuario: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + SQL)
        End Try
        Try
            TrA.Commit()
        Catch
            TrA.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=149&error=" + Err.Description + "&sql=" + SQL)
        Finally
            Conexion.Close()
        End Try
        ' The list page is reached only after the commit, because each failure path above has
        ' already redirected to the error page.
        Response.Redirect("/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx")
    End Sub

    
End Class
