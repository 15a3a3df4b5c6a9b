Imports System.Data
Imports System.Data.SqlClient
Imports System.math
Imports BunnyBear

Partial Public Class listar_centros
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

    ''' <summary>
    ''' Every request first refreshes the user identity in Session and then asks
    ''' ClassSelvoto.Permiso for a status code for Request("opcion"). The options 111, 112 and 113
    ''' choose delete, modify or view mode for the whole page.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página


        '*** INICIO validacion de usuario ***
        
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The hidden field idenvalidar sends this identifier back on the next post, where
            ' Request("idenvalidar2") can pick it up.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        '*** FIN validacion de usuario ***
        Dim s_clase As New ClassSelvoto
        ' The result picks one branch: 0 is a database failure, -1 or -2 means no privilege, 1
        ' lets the page render, and 2 means the user is suspended.
        Dim salir As Integer = s_clase.Permiso(Application("Conexion"), Session("idenvalidar"), Request("opcion"))
        
        '*** INICIO separacion ***
        Select Case salir
            '*** FIN separacion ***

            '*** INICIO error en la conexion con la BD ***
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                '*** FIN error en la conexion con la BD ***

                '*** INICIO SIN permisos ***
            Case -1, -2
                Session("mensaje1") = "Usuario no tiene Privilegios"
                ' Each known option stores its own denial text for selvoto.asp. Response.Redirect
                ' ends the request, so the shared redirect below runs only for an option outside
                ' 111, 112 and 113.
                Select Case Request("opcion")
                    Case 111
                        Session("mensaje2") = "Privilegio Denegado: Baja Estacion de Servicio"
                        Session("mensaje3") = "Opcion: Eliminar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 113
                        Session("mensaje2") = "Privilegio Denegado: Consulta Estacion de Servicio"
                        Session("mensaje3") = "Opcion: Consultar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 112
                        Session("mensaje2") = "Privilegio Denegado: Modificar Estacion de Servicio"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
                '*** FIN SIN permisos ***

                '*** INICIO permisos ***
            Case 1
                ' CNumUsuario keeps the user number on the page so that BajaEstacion can write it
                ' to TBitacora on a later postback.
                LUsuario.Text = s_clase.SobreNombre
                CNumUsuario.Text = CStr(s_clase.NumUsuario)
                Select Case Request("opcion")
                    Case 111
                        Titulo.Text = "Selecci&oacute;n de Estaciones de Servicio para Baja"
                    Case 113
                        Titulo.Text = "Selecci&oacute;n de Estaciones de Servicio para Consulta"
                    Case 112
                        Titulo.Text = "Selecci&oacute;n de Estaciones de Servicio para Modificacion"
                End Select
                '*** FIN permisos ***

                '*** INICIO usuario suspendido ***
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
                '*** FIN usuario suspendido ***
        End Select


        ' On first load the unfiltered query is kept in Session("Sql"). Paging and the rebind
        ' after a delete reuse whatever query is stored there, so the current filter survives
        ' postbacks.
        If Not Page.IsPostBack Then
            'hace bind de datos durante el primer acceso
            Dim Sql As String = "Select " & vbTab & "NumEs, RazonSocial, Siglas, DireccionIP, FechaConexion From TEstaciones Where NumEs > 0 Order by RazonSocial"
            Session("Sql") = Sql
            DoDataBind(Sql)
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        Else
            ' The field named hid_f is the one passed to Mensaje.confirm in
            ' DatosEstaciones_ItemCommand. A value of 1 with option 111 starts the delete of the
            ' station that the earlier postback stored in CNumEstacion and CRazonSocial.
            If Request.Form("hid_f") = "1" AndAlso Request("opcion") = 111 Then
                Request.Form("hid_f").Replace("1", "0")
                BajaEstacion()
            End If

        End If

        ' BajaEstacion sets Avance to 1 after a delete, and the delete cell's onclick sets it to
        ' 0. Focus returns to the search box only in the first case.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda", Page)
        End If
    End Sub

    ''' <summary>
    ''' The method opens a connection, fills and binds the grid with the given SQL, and then adjusts
    ''' the bound rows. That last step must follow DataBind, because DatosEstaciones.Items is filled
    ''' only by the bind.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim Data As SqlDataAdapter
        Dim Conn As SqlConnection
        Dim Ds As DataSet
        Dim Conexion As String = Application("Conexion")

        Try
            Conn = New SqlConnection(Conexion)
            Conn.Open()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            '*** realiza la busqueda ***
            Data = New SqlDataAdapter(Sql, Conn)
            Ds = New DataSet()
            Data.Fill(Ds, "TEstaciones")
            '*** realiza el bind ***
            DatosEstaciones.DataSource = Ds.Tables("TEstaciones").DefaultView
            DatosEstaciones.DataBind()

            Dim cont As Integer
            ' Rows are compared against the moment exactly one month before now.
            Dim FechaMenos As DateTime = DateAdd(DateInterval.Month, -1, Now)

            For cont = 0 To (DatosEstaciones.Items.Count - 1)
                ' In delete mode, a row whose cell 5 date is newer than FechaMenos has cell 4
                ' disabled. For example, a station whose date is two weeks old cannot use that
                ' cell, while one whose date is two months old can.
                If Request("opcion") = 111 And (CDate(DatosEstaciones.Items(cont).Cells(5).Text) > FechaMenos) Then
                    DatosEstaciones.Items(cont).Cells(4).Enabled = False
                End If
                If Request("opcion") = 111 Then
                    DatosEstaciones.Items(cont).Cells(4).Attributes("onclick") = "document.forma.Avance.value=0"
                End If
            Next


        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' The connection closes here whether the fill succeeded or the catch redirected.
            Conn.Close()

        End Try

    End Sub

    Private Sub DatosEstaciones_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEstaciones.PageIndexChanged
        ' The new page index must be set before rebinding. The rebind uses the stored query, so a
        ' search filter stays in force across pages.
        DatosEstaciones.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click

        BuscarEstaciones()

    End Sub

    Protected Sub BuscarEstaciones()

        Dim Sql As String
        ' Single quotes in the search text are doubled, so O'Brien becomes O''Brien inside the
        ' literal. A row matches when the text appears anywhere in RazonSocial or Siglas.
        Sql = "Select " & vbTab & "NumEs, RazonSocial, Siglas, DireccionIP, FechaConexion From TEstaciones" & _
            " Where NumEs > 0 and (RazonSocial like '%" & CBusqueda.Text.Replace("'", "''") & "%' or Siglas like '%" & CBusqueda.Text.Replace("'", "''") & "%') Order By RazonSocial"

        Session("Sql") = Sql
        ' The grid goes back to the first page because the new result may have fewer pages than
        ' the current index.
        DatosEstaciones.CurrentPageIndex = 0
        DoDataBind(Sql)

    End Sub

    Private Sub DatosEstaciones_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEstaciones.ItemCommand

        ' This comparison is between strings, so a row whose first cell is empty is ignored. Cell
        ' 0 holds NumEs and cell 1 holds RazonSocial, as in the query's column order.
        If e.Item.Cells(0).Text > "0" Then
            CNumEstacion.Text = e.Item.Cells(0).Text
            Select Case Request("opcion")
                Case 111
                    CRazonSocial.Text = e.Item.Cells(1).Text
                    ' Deletion does not happen here. This only stores the station and asks for
                    ' confirmation, and the actual delete runs on the next postback from
                    ' Page_Load.
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de él. Esta seguro que desea eliminarlo ?", "hid_f")
                Case 113
                    Response.Redirect("/centro/jalvero/administracion/estaciones/consulta_estacion.aspx?NumEs=" & e.Item.Cells(0).Text)
                Case 112
                    Response.Redirect("/centro/jalvero/administracion/estaciones/modifica_estacion.aspx?NumEs=" & e.Item.Cells(0).Text)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The delete and the log insert share one connection, command and transaction. Either both
    ''' persist at Commit or a rollback undoes what ran.
    ''' </summary>
    Protected Sub BajaEstacion()
        Dim Command As New SqlCommand
        Dim Conn As SqlConnection
        Dim Sql As String
        Dim Tran As SqlTransaction
        Dim Conexion As String = Application("Conexion")

        Try
            Conn = New SqlConnection(Conexion)
            Conn.Open()
            Tran = Conn.BeginTransaction
            Command.Connection = Conn
            Command.Transaction = Tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            '******* BAJA EN LA BASE DE DATOS *******
            Sql = "Delete From TEstaciones Where NumEs = @NumEs"
            Command.CommandText = Sql
            ' This parameter stays in Command.Parameters, so the TBitacora insert below reuses the
            ' same @NumEs value without adding it again.
            Command.Parameters.AddWithValue("@NumEs", CNumEstacion.Text.ToString)
            Command.ExecuteNonQuery()

        Catch
            Tran.Rollback()
            '*************** redirige a pagina de error ***************
            Response.Redirect(Application("PaginaError") + "?back=-2&err=200&ref=" + CNumEstacion.Text.ToString)
        End Try

        Try
            '******* BITACORA *******
            Sql = "Insert Into TBitacora (NumUsuario, NumEs, Descripcion) Values (@NumUsuario, @NumEs, @Descripcion)"
            Command.CommandText = Sql
            Command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' Only the first 44 characters of the station name go into the log description.
            Command.Parameters.AddWithValue("@Descripcion", "Baja de Estacion: " & Left(CRazonSocial.Text, 44))
            Command.ExecuteNonQuery()

        Catch
            Tran.Rollback()
            '*************** redirige a pagina de error ***************
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=Baja de Estacion de Servicio: " + CRazonSocial.Text + "&error=" + Err.Description + "&sql" + Sql)
        End Try

        Try
            '*** realiza la transaccion ***
            Tran.Commit()
        Catch
            Tran.Rollback()
            '*************** redirige a pagina de error ***************
            Response.Redirect(Application("PaginaError") + "?back=-2&err=220&ref=" + CNumEstacion.Text.ToString + "&error=" + Err.Description + "&sql=" + Sql)

        Finally
            Conn.Close()
        End Try

        ' The grid reloads with the stored query so the deleted row disappears, and Avance is set
        ' so the search box gets focus again.
        DoDataBind(Session("Sql"))
        Avance.Value = "1"

    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' The Alta button sends the user to the separate station creation page.
        Response.Redirect("/centro/jalvero/administracion/estaciones/alta_estacion.aspx")
    End Sub
End Class
