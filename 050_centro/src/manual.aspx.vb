' Lets an authorised user manually finish sales on charge positions that have been stuck in state
' 7 for more than 15 minutes. Page_Load first resolves the validation identifier and station
' identifier into session and hidden fields, then checks privilege 65 and redirects away unless
' access is granted. DoDataBind uses the station identifier stored in Session("adaptador") to show
' the center name and fill the DatosPosCarga grid. The grid's edit command runs FinalizaVenta and
' writes a TBitacora log row inside one transaction, then rebinds the grid.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class manualmente
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both identifiers are stored in session before any use, because Permiso and
            ' DoDataBind read them back from Session rather than from locals.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Takes the previous session value and the posted idenvalidar2 field, so the
            ' identifier carries across postbacks via the hidden idenvalidar field set next.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' The session ID doubles as the workstation identifier that DoDataBind looks up in
            ' TEstacionesTrabajo.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Dim privilegio As New ClassSelvoto, acceso As Integer
        ' Returns 0 on read failure, -1 without permission, 1 on success and 2 when suspended; the
        ' redirects in the other cases end the response, so only case 1 continues to the data
        ' binding.
        acceso = privilegio.Permiso(Application("Conexion"), Session("idenvalidar"), 65)
        Select Case acceso
            Case 0  'Problemas en Lectura
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1 ' No tiene Permiso
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Finalizaci&oacute;n Manual de Venta"
                Session("mensaje3") = "Opcion: Finalizaci&oacute;n Manual de Venta"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Exito
                LUsuario.Text = privilegio.SobreNombre
                CNumUsuario.Text = privilegio.NumUsuario
            Case 2 'Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' Binds only on first load; postbacks rely on the grid's view state, and the paging and
        ' edit handlers rebind themselves.
        If Not Page.IsPostBack Then
            DoDataBind()
        End If
    End Sub
    Protected Sub DoDataBind()
        Dim comando As New SqlCommand
        Dim conexion As SqlConnection
        Dim DataAdapt As SqlDataAdapter
        Dim DataSett As DataSet
        Dim cadconex As String, str As String, NumCentro As Integer
        Dim dtr As SqlDataReader
        cadconex = Application("Conexion")
        Try
            conexion = New SqlConnection(cadconex)
            conexion.Open()
            comando.Connection = conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' The subquery maps the station identifier to its center. If no station matches, Read
            ' returns False and reading Item throws, which lands in the catch with error 19.
            str = "Select NumCentro, RazonSocial From TCentrosSelvoto " & _
                  "Where NumCentro = (Select NumCentro From TEstacionesTrabajo " & _
                  "Where Identificador = @Identificador )"
            comando.CommandText = str
            comando.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
            dtr = comando.ExecuteReader
            dtr.Read()
            NumCentro = dtr.Item("NumCentro")
            CRazonSocialES.Text = Trim(dtr.Item("RazonSocial"))
            dtr.Close()
        Catch
            ' dtr is still Nothing when ExecuteReader itself failed, so it is only closed if it
            ' was opened.
            If Not dtr Is Nothing Then dtr.Close()
            conexion.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=19&ref=" & Session("adaptador") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
        End Try

        Try
            ' SET DATEFORMAT dmy makes SQL Server read the date literal day first. For example, at
            ' 10:30 only positions whose FechaMov is before 10:15 are listed.
            str = "Set DateFormat dmy Select NumPosCarga, NumEs, FechaMov, Precio From TPosCarga Where EstadoActual in (7)" & _
                  " and FechaMov < '" & Fechas.FechaHora(DateAdd(DateInterval.Minute, -15, Now)) & "'"
            DataAdapt = New SqlDataAdapter(str, conexion)
            DataSett = New DataSet
            DataAdapt.Fill(DataSett, "TPosCarga")
            DatosPosCarga.DataSource = DataSett.Tables("TPosCarga").DefaultView
            DatosPosCarga.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
        Finally
            ' Closes the connection opened at the start of the method whether the fill succeeded
            ' or not.
            conexion.Close()
        End Try

    End Sub
    Private Sub DatosPosCarga_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosPosCarga.PageIndexChanged
        ' The new page index must be set before rebinding, otherwise the grid redraws the old
        ' page.
        DatosPosCarga.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    ''' <summary>
    ''' The grid's edit command is used as the "finish sale" action for the clicked row, reading the
    ''' amount typed into that row's Cantidad text box.
    ''' </summary>
    Private Sub DatosPosCarga_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosPosCarga.EditCommand
        Dim comando As New SqlCommand
        Dim conexion As SqlConnection
        Dim cadconex As String, str As String
        Dim cantidad As Double, Litros As Double
        Dim transaccion As SqlTransaction
        cadconex = Application("Conexion")
        ' This is a string comparison, so a row whose first cell is empty fails it and nothing
        ' happens.
        If e.Item.Cells(0).Text > "0" Then
            str = ""
            If IsNumeric(CType(e.Item.FindControl("Cantidad"), TextBox).Text) Then
                cantidad = CType(e.Item.FindControl("Cantidad"), TextBox).Text
                ' Divides the amount by the number in the sixth cell. For example, an amount of
                ' 200 with 20 in that cell gives Litros = 10.
                Litros = cantidad / e.Item.Cells(5).Text
                Try
                    conexion = New SqlConnection(cadconex)
                    conexion.Open()
                    ' FinalizaVenta and the log insert share this transaction, so either both are
                    ' kept or both are rolled back.
                    transaccion = conexion.BeginTransaction
                    comando.Connection = conexion
                    comando.Transaction = transaccion
                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                End Try
                Try
                    str = "Exec FinalizaVenta @NumEs, @NumPosCarga, @Cantidad, @Litros, 0"
                    comando.CommandText = str
                    comando.Parameters.Clear()
                    comando.Parameters.AddWithValue("@NumEs", e.Item.Cells(1).Text)
                    ' Identifies the position by the text of cells 0 and 1 of the clicked row.
                    comando.Parameters.AddWithValue("@NumPosCarga", e.Item.Cells(0).Text)
                    comando.Parameters.AddWithValue("@Cantidad", CType(e.Item.FindControl("Cantidad"), TextBox).Text)
                    comando.Parameters.AddWithValue("@Litros", Litros)
                    comando.ExecuteNonQuery()
                Catch
                    transaccion.Rollback()
                    conexion.Close()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
                End Try

                Try
                    str = "Insert Into TBitacora (NumUsuario, NumEs, NumPosCarga, Descripcion) " & _
                            "Values (@NumUsuario, @NumEs, @NumPosCarga, 'Finalizo Venta Manual: ' + @Cantidad)"
                    comando.CommandText = str
                    comando.Parameters.Clear()
                    comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                    comando.Parameters.AddWithValue("@NumEs", e.Item.Cells(1).Text)
                    comando.Parameters.AddWithValue("@NumPosCarga", e.Item.Cells(0).Text)
                    comando.Parameters.AddWithValue("@Cantidad", CType(e.Item.FindControl("Cantidad"), TextBox).Text)
                    comando.ExecuteNonQuery()
                Catch
                    transaccion.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Finalizo Venta Manual: " & CType(e.Item.FindControl("Cantidad"), TextBox).Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
                End Try

                Try
                    ' Nothing written by the two previous commands becomes permanent until this
                    ' commit succeeds.
                    transaccion.Commit()
                Catch
                    transaccion.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=380&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
                Finally
                    conexion.Close()
                End Try
            Else
                ' When the amount isn't numeric, no database call is made and only this warning is
                ' shown.
                Mensaje.alert("Debe Asignar una Cantidad para Finalizar la Venta")
            End If
            ' Reloads the grid from the database so it reflects the state after the attempt.
            DoDataBind()
        End If
    End Sub
End Class
