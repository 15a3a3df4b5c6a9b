Imports System.Data.SqlClient
Partial Public Class alta_producto
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(sender As System.Object, e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, and ASP.NET raises Load before control events, so
    ''' the session checks and the permission check below always run before BtnAceptar_Click or
    ''' CTipo_SelectedIndexChanged.
    ''' </summary>
    Private Sub Page_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            '---------------------------------------------------------
            'CHECAR SI EL USUARIO TIENE UNA SESION ABIERTA
            '---------------------------------------------------------

            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Passes the connection string, the stored IDSession, the previous idenvalidar value
            ' and the posted idenvalidar2 field, with 1, and stores the result back in the session
            ' under idenvalidar.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' Copies the session value into the page control so it goes out with the rendered
            ' form.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure in the two calls above sends the user to the error page with err=1100
            ' and the exception text in the query string.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim com As New SqlCommand
        Dim conx As SqlConnection
        Dim sqlConexion As String = Application("Conexion")
        ' The connection is opened only to prove the database can be reached; no command runs on
        ' it.
        Try
            conx = New SqlConnection(sqlConexion)
            conx.Open()
            com.Connection = conx
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        ' Closed right away, because the permission lookup below gets the connection string and
        ' does not use this connection.
        conx.Close()

        '----------------------------------
        ' OBTENER PERMISOS
        '----------------------------------
        'declaracion del selvoto
        Dim selvoto As New centro.ClassSelvoto
        'obtencion de permisos
        Select Case selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 69)
            ' Permiso is asked about privilege 69; a result of 0 is sent to the error page
            ' together with the database and server names.
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            ' A result of -1 means no privilege; the three session messages are shown by
            ' selvoto.asp, which is told to show them through mensaje=1.
            Case -1
                '---------------------------------------------------------------
                'USUARIO NO TIENE PERMISOS
                '---------------------------------------------------------------
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta de Producto"
                Session("mensaje3") = "Opcion: Manejo de Productos"

                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            ' A result of 1 is the only one that leaves the form on screen; any value not handled
            ' here also leaves the page in place with its labels unset.
            Case 1
                '*********************************************************
                ' USUARIO CON PERMISOS CORRECTOS, MOSTRAR FORMA
                '*********************************************************
                LUsuario.Text = selvoto.SobreNombre
                ' BtnAceptar_Click reads this field back as the user number for the log row.
                CNumUsuario.Text = CStr(selvoto.NumUsuario)

            ' A result of 2 means a suspended user and uses the same message page as case -1.
            Case 2
                '---------------------------------------------------------------
                'EL USUARIO ESTA SUSPENDIDO
                '---------------------------------------------------------------
                'hay que mandar el mensaje de que el selvoto o el usuario estan suspendidos
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"

                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
    End Sub

    ''' <summary>
    ''' Inserts the product and a log row in one transaction, reading the new product key in
    ''' between. Each failed step rolls back, closes the connection and redirects, and
    ''' Response.Redirect ends the response, so later steps do not run.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click
        Dim com As New SqlCommand
        Dim conx As SqlConnection
        Dim read As SqlDataReader
        Dim sql As String
        Dim trans As SqlTransaction
        Dim sqlConexion As String = Application("Conexion")
        '------------------------------------------------------------------
        ' PONER VALOR 0 EN EL CAMPO DE FOLIOVALES EN CASO DE QUE SE OCULTE
        '------------------------------------------------------------------
        If CFolioVales.Visible = False Then
            ' When the type is not 2 the folio field is hidden, so it is set to "0" to give the
            ' FolioVales column a value.
            CFolioVales.Text = "0"
        End If
        Try
            conx = New SqlConnection(sqlConexion)
            conx.Open()
            ' The transaction makes the product row and the log row succeed or fail together.
            trans = conx.BeginTransaction
            com.Connection = conx
            ' Commands on a connection with an open local transaction must be enlisted in it, or
            ' SqlClient throws when they execute.
            com.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        '--------------------------------------------------
        'INSERT A LA TABLA DE PRODUCTOS
        '--------------------------------------------------
        'Comando de SQL
        sql = "Insert Into TProductos (Codigo, Descripcion, Precio, PrecioFact, Tipo, Disponibles, FolioVales) Values (@Codigo, @Descripcion, @Precio, @PrecioFact, @Tipo, @Disponibles, @FolioVales)"
        com.CommandText = sql
        com.Parameters.AddWithValue("@Codigo", CCodigo.Text)
        com.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
        ' All values go in as strings, so SQL Server converts them to the column types. For
        ' example, a price such as "abc" fails inside ExecuteNonQuery and takes the err=112 path.
        com.Parameters.AddWithValue("@Precio", CPrecio.Text)
        com.Parameters.AddWithValue("@PrecioFact", CPrecioFact.Text)
        com.Parameters.AddWithValue("@Tipo", CTipo.SelectedItem.Value.ToString)
        com.Parameters.AddWithValue("@Disponibles", CDisponibles.Text)
        com.Parameters.AddWithValue("@FolioVales", CFolioVales.Text)
        Try
            com.ExecuteNonQuery()
        Catch
            trans.Rollback()
            conx.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=112&ref=" + CDescripcion.Text + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        '--------------------------------------------------
        ' OBTENCION DEL IDENTIFICADOR
        '--------------------------------------------------
        Try
            ' Runs on the same connection and transaction, so it reads the identity value just
            ' generated there for the new product row.
            com.CommandText = "Select @@IDENTITY as ident"
            read = com.ExecuteReader()
            read.Read()
            ' The key lands in CProducto for the log insert. The reader must be closed before the
            ' command runs again, because the connection allows only one open reader.
            CProducto.Text = read("ident")
            read.Close()
        Catch
            trans.Rollback()
            conx.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1006&error=" + Err.Description + "&sql=" + sql)
        End Try

        '--------------------------------------------------
        'INSERT A LA TABLA DE BITACORA
        '--------------------------------------------------
        Try
            sql = "Insert Into TBitacora (NumUsuario, NumProducto, Descripcion) Values (@NumUsuario, @NumProducto, @Descripcion)"
            com.CommandText = sql
            ' The product insert's parameters are still attached, and a second @Descripcion would
            ' clash with the first, so the list is cleared.
            com.Parameters.Clear()
            com.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            com.Parameters.AddWithValue("@NumProducto", CProducto.Text)
            ' Left keeps at most 42 characters and returns shorter text whole. For example, a
            ' 50-character description becomes 18 characters of prefix plus 42, giving 60 in all.
            com.Parameters.AddWithValue("@Descripcion", "Alta de Producto: " + Left(CDescripcion.Text, 42))
            com.ExecuteNonQuery()
        Catch
            trans.Rollback()
            conx.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Alta Producto: " + CDescripcion.Text + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        Try
            ' Commit makes both rows permanent, and Finally closes the connection whether or not
            ' the commit succeeds.
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
        Finally
            conx.Close()
        End Try
        ' This is reached only after a successful commit.
        Response.Redirect("/centro/jalvero/administracion/productos/listar_productos.aspx")
    End Sub

    ''' <summary>
    ''' Shows the folio field and its label only when the chosen type value is "2". BtnAceptar_Click
    ''' treats the field's visibility as the signal to store "0".
    ''' </summary>
    Private Sub CTipo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CTipo.SelectedIndexChanged
        '-------------------------------------------------------------------------
        ' EN CASO DE QUE SE ELIJA UN PRODUCTO DE TIPO 2 (VALES DE DESPENSA)
        ' MANDAR A LLAMAR LA ASIGNACION DE FOLIO Y HACER VISIBLE EL CAMPO DE FOLIO
        '-------------------------------------------------------------------------
        If Me.CTipo.SelectedItem.Value = "2" Then
            '--------------------------------------------------------------
            'PRODUCTO PERTENECE A VALE DE DESPENSA HACER VISIBLE EL FOLIO
            '--------------------------------------------------------------
            Me.CFolioVales.Visible = True
            Me.LFolioVales.Visible = True
        Else
            Me.CFolioVales.Visible = False
            Me.LFolioVales.Visible = False
        End If

    End Sub
End Class
