Imports System.Diagnostics.Debug
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data

Partial Public Class manejo_productos
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Calls the designer-required InitializeComponent during page initialization, before Page_Load
    ''' runs.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every request runs the access checks, opens a connection and checks the permission; only the
    ''' first render loads the product, and a postback carrying hid_f = "1" runs the deletion.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Control de Acceso
        Try
            ' Stores the caller's REMOTE_ADDR-derived value and the validated identifier in
            ' Session. Any failure sends the user to the error page, so nothing below runs without
            ' them.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' Mirrors the session identifier into the hidden field so the final redirects to the
            ' product list can pass it back as idenvalidar.
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Datos del Control de Acceso
        Dim cmd As New SqlCommand
        Dim con As SqlConnection
        Dim datos As New DataSet
        Dim Reader As SqlDataReader
        Dim sql As String
        Dim Conexion As String = Application("Conexion")

        ' The product key comes from the request on every load, postbacks included. Every query,
        ' update and delete on this page filters on CProducto.Text.
        CProducto.Text = Request("Producto")

        'abrir conexion
        Try
            ' This connection serves only the initial SELECT; the save and delete paths each open
            ' their own connection and transaction.
            con = New SqlConnection(Conexion)
            con.Open()
            cmd.Connection = con
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0" + _
              "&ref=" + "Base Datos: " + Application("BD") + _
              ", Servidor: " + Application("Servidor") + _
              "&error=" + Err.Description)
        End Try

        'Control de Acceso
        Dim Selvoto As New ClassSelvoto
        ' Permiso is asked about option 69 and its result picks the branch. 0 goes to the error
        ' page; -1 and 2 set three session messages and redirect; 1 fills the user labels. Any
        ' other value matches no Case, and the page continues without them.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 69)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0" + _
                            "&ref=" + "Base Datos: " + Application("BD") + _
                            ", Servidor: " + Application("Servidor") + _
                            "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Manejo de Productos"
                Session("mensaje3") = "Opcion: Manejo de Productos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                ' CNumUsuario is later written as NumUsuario in every TBitacora row, so it must be
                ' filled before any save or delete.
                CNumUsuario.Text = Selvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The form is filled from the database only on the first render. On postbacks the controls
        ' keep their previous contents, so user edits are not overwritten before BtnGuardar_Click
        ' reads them.
        If (Not Page.IsPostBack) Then
            'hacer la consulta
            Try
                sql = "Select Producto, Codigo, Descripcion, Precio, PrecioFact, Disponibles, Tipo, ClavePemex, FolioVales " & _
                      "From TProductos " & _
                      "Where Producto= @Producto"
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@Producto", CProducto.Text)
                Reader = cmd.ExecuteReader()
                ' If no row matches, Read returns False and the first field access below throws.
                ' The Catch then reports the product as probably deleted.
                Reader.Read()

                ' Each value goes to two controls: the C-prefixed edit box and the L-prefixed
                ' read-only label. BtnModificar_Click switches between the two sets.
                CCodigo.Text = Trim(Reader("Codigo"))
                LCodigo.Text = Trim(Reader("Codigo"))

                CDescripcion.Text = Trim(Reader("Descripcion"))
                LDescripcion.Text = Trim(Reader("Descripcion"))

                CPrecio.Text = Trim(Reader("Precio"))
                LPrecio.Text = Trim(Reader("Precio"))

                CPrecioFact.Text = Trim(Reader("PrecioFact"))
                LPrecioFact.Text = Trim(Reader("PrecioFact"))

                CDisponibles.Text = Trim(Reader("Disponibles"))
                LDisponibles.Text = Trim(Reader("Disponibles"))

                CClavePemex.Text = Trim(Reader("ClavePemex"))
                LClavePemex.Text = Trim(Reader("ClavePemex"))

                CFolioVales.Text = Trim(Reader("FolioVales"))
                LFolioVales.Text = Trim(Reader("FolioVales"))

                ' CTipoAnt keeps the type as loaded. BtnModificar_Click uses it to decide whether
                ' the folio field takes part in editing.
                CTipoAnt.Text = Reader("Tipo")

                ' If no list item has this value, FindByValue returns Nothing, IndexOf gives -1,
                ' and the dropdown is left with no selection.
                CTipo.SelectedIndex = CTipo.Items.IndexOf(CTipo.Items.FindByValue(Reader("Tipo")))

                ' Products with keys "1", "2" and "3" never show the delete button. For example,
                ' Producto=2 hides it, while Producto=4 keeps it.
                If (CProducto.Text = "1" Or CProducto.Text = "2" Or CProducto.Text = "3") Then
                    'elimninar solo se deshabilita porq los combustibles
                    'estan ligados con cartera y maquiladoras, además son un numero finito
                    BtnEliminar.Visible = False
                End If

                ' Type codes: "1" shows "Combustibles", "2" shows "Vales" and reveals the folio
                ' caption and value, "0" shows "Productos". Any other code leaves LTipo unchanged.
                If Reader("Tipo") = "1" Then
                    LTipo.Text = "Combustibles"
                ElseIf Reader("Tipo") = "2" Then
                    LFolioVale.Visible = True
                    LFolioVales.Visible = True
                    LTipo.Text = "Vales"
                ElseIf Reader("Tipo") = "0" Then
                    LTipo.Text = "Productos"
                End If


                Reader.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=171" + "&ref=" + "Producto: " + CProducto.Text + "&ref2=Probablemente haya sido Borrado" + "&error=" + Err.Description + "&sql=" + sql)
            End Try
        ElseIf Request.Form("hid_f") = "1" Then
            Request.Form("hid_f").Replace("1", "0")
            ' Closes this connection before EliminarProducto opens its own, so two connections are
            ' not held during the delete.
            con.Close()
            EliminarProducto()
        End If
        con.Close()

    End Sub

    Private Sub BtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnModificar.Click
        ' Each click inverts every view/edit pair, so the labels hide while the edit boxes and
        ' BtnGuardar appear. A second click would restore the original view.
        LCodigo.Visible = Not LCodigo.Visible
        LDescripcion.Visible = Not LDescripcion.Visible
        LPrecio.Visible = Not LPrecio.Visible
        LPrecioFact.Visible = Not LPrecioFact.Visible
        LDisponibles.Visible = Not LDisponibles.Visible
        LClavePemex.Visible = Not LClavePemex.Visible
        LTipo.Visible = Not LTipo.Visible
        BtnGuardar.Visible = Not BtnGuardar.Visible
        BtnModificar.Visible = Not BtnModificar.Visible
        CCodigo.Visible = Not CCodigo.Visible
        CDescripcion.Visible = Not CDescripcion.Visible
        CPrecio.Visible = Not CPrecio.Visible
        CPrecioFact.Visible = Not CPrecioFact.Visible
        CDisponibles.Visible = Not CDisponibles.Visible
        CClavePemex.Visible = Not CClavePemex.Visible
        CTipo.Visible = Not CTipo.Visible

        ' For keys "1" to "3", code, description and stock become read-only and the type stays as
        ' a fixed label. Price, invoice price and ClavePemex remain editable.
        If (CProducto.Text = "1" Or CProducto.Text = "2" Or CProducto.Text = "3") Then
            'elimninar solo se deshabilita porq los combustibles
            'estan ligados con cartera y maquiladoras, además son un numero finito
            CCodigo.ReadOnly = True
            CDescripcion.ReadOnly = True
            CDisponibles.ReadOnly = True
            CTipo.Visible = False
            LTipo.Visible = True
            Mensaje.alert("Este Producto es un Combustible, asi que solo podra Modificar sus Precios")
        End If

        ' Only products loaded with type "2" toggle the folio box. For other types it stays
        ' hidden, and BtnGuardar_Click then saves FolioVales as "0".
        If (CTipoAnt.Text = "2") Then
            'folio de vales xD
            CFolioVales.Visible = Not CFolioVales.Visible
            LFolioVales.Visible = Not LFolioVales.Visible
        End If

        ' Moves the browser focus to the code field once the edit boxes are shown.
        Javascript.SetFocusControl("CCodigo", Page)

    End Sub

    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim cmd As New SqlCommand
        Dim con As SqlConnection
        Dim sql As String
        Dim Conexion As String = Application("Conexion")

        ' A hidden folio box means the product is not handled as a voucher. Its FolioVales is
        ' stored as "0" instead of whatever text the box held.
        If Not CFolioVales.Visible Then
            CFolioVales.Text = "0"
        End If

        'abrir conexion y comenzar transaccion
        Dim trans As SqlTransaction
        ' The update and its TBitacora entry share one transaction, so either both are committed
        ' or both are rolled back.
        Try
            con = New SqlConnection(Conexion)
            con.Open()
            trans = con.BeginTransaction()
            cmd.Connection = con
            cmd.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0" + _
              "&ref=" + "Base Datos: " + Application("BD") + _
              ", Servidor: " + Application("Servidor") + _
              "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' Every editable column is rewritten from the text boxes, matched by Producto. Values are
        ' sent as strings and converted by the server to the column types.
        sql = "Update TProductos set " & _
                                        " Codigo = @Codigo, " & _
                                        " Descripcion = @Descripcion, " & _
                                        " Tipo = @Tipo, " & _
                                        " Precio  = @Precio, " & _
                                        " PrecioFact  = @PrecioFact, " & _
                                        " Disponibles = @Disponibles, " & _
                                        " ClavePemex = @ClavePemex , " & _
                                        " FolioVales = @FolioVales" & _
                                        " Where Producto = @Producto"
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@Codigo", CCodigo.Text)
        cmd.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
        cmd.Parameters.AddWithValue("@Tipo", CTipo.SelectedItem.Value.ToString)
        cmd.Parameters.AddWithValue("@Precio", CPrecio.Text)
        cmd.Parameters.AddWithValue("@PrecioFact", CPrecioFact.Text)
        cmd.Parameters.AddWithValue("@Disponibles", CDisponibles.Text)
        cmd.Parameters.AddWithValue("@ClavePemex", CClavePemex.Text)
        cmd.Parameters.AddWithValue("@FolioVales", CFolioVales.Text)
        cmd.Parameters.AddWithValue("@Producto", CProducto.Text)

        Try
            ' On failure the update is rolled back and the connection closed before redirecting,
            ' so the log insert never runs.
            cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            con.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=251" + _
                        "&ref=" + CDescripcion.Text + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try


        Try
            sql = "Insert Into TBitacora (NumUsuario, NumProducto, Descripcion) " & _
                  "Values (@NumUsuario, @NumProducto, @Descripcion)"
            cmd.CommandText = sql
            ' The command is reused, so the update's parameters must be cleared. Otherwise a
            ' second @Descripcion would be added beside the first.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmd.Parameters.AddWithValue("@NumProducto", CProducto.Text)
            ' The prefix is 19 characters and the description is cut to 41, so the logged text
            ' never exceeds 60 characters.
            cmd.Parameters.AddWithValue("@Descripcion", "Modif de Producto: " & Left(CDescripcion.Text, 41))
            cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            con.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118" + "&ref=Modificar Producto: " + CDescripcion.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            ' Only now do both statements become permanent. The Finally block closes the
            ' connection whether the commit succeeds or fails.
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        Finally
            con.Close()
        End Try
        ' Returns to the product list, carrying the identifier from the hidden field.
        Response.Redirect("/centro/jalvero/administracion/productos/listar_productos.aspx?idenvalidar=" & idenvalidar.Value)

    End Sub

    Private Sub BtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click
        ' Nothing is deleted here. The field name "hid_f" is handed to Mensaje.confirm, and
        ' Page_Load runs EliminarProducto on a later postback whose hid_f form value is "1".
        Mensaje.confirm("Seguro que quiere Eliminar el Producto " & LDescripcion.Text & "?", "hid_f")
    End Sub

    Protected Sub EliminarProducto()
        Dim cmd As New SqlCommand
        Dim con As SqlConnection
        Dim sql As String
        Dim Conexion As String = Application("Conexion")

        'abrir conexion y comenzar transaccion
        Dim trans As SqlTransaction
        Try
            con = New SqlConnection(Conexion)
            con.Open()
            ' The delete and its log row run in one transaction named "BajaProducto", so a failed
            ' log insert also undoes the delete.
            trans = con.BeginTransaction("BajaProducto")
            cmd.Connection = con
            cmd.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0" + _
              "&ref=" + "Base Datos: " + Application("BD") + _
              ", Servidor: " + Application("Servidor") + _
              "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Removes the single row whose Producto matches the key taken from the request in
            ' Page_Load.
            sql = "Delete From TProductos Where Producto = @Producto"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@Producto", CProducto.Text.ToString)
            cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            con.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=210" + "&ref=" + LDescripcion.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            sql = "Insert Into TBitacora (NumUsuario, NumProducto, Descripcion) " & _
                  "Values (@NumUsuario, @NumProducto, @Descripcion)"
            cmd.CommandText = sql
            ' Clears the delete's @Producto so the reused command carries only the three log
            ' parameters.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmd.Parameters.AddWithValue("@NumProducto", CProducto.Text.ToString)
            ' The 18-character prefix plus at most 42 description characters keeps this text to 60
            ' characters, the same limit as the modification entry.
            cmd.Parameters.AddWithValue("@Descripcion", "Elimino Producto: " & Left(CDescripcion.Text, 42))
            cmd.ExecuteNonQuery()
        Catch
            trans.Rollback()
            con.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118" + "&ref=Eliminar Producto: " + LDescripcion.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1" + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        Finally
            con.Close()
        End Try

        Response.Redirect("/centro/jalvero/administracion/productos/listar_productos.aspx?idenvalidar=" & idenvalidar.Value)

    End Sub

    Private Sub CTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CTipo.SelectedIndexChanged
        'Si es tipo vales le pongo un folio de vales
        If CTipo.SelectedItem.Value = "2" Then
            CFolioVales.Visible = True
            LFolioVale.Visible = True
        Else
            CFolioVales.Visible = False
            LFolioVale.Visible = False
        End If

    End Sub

End Class
