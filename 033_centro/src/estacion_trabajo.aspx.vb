Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient

''' <summary>
''' Shows one row of TEstacionesTrabajo chosen by NumEstacionTrabajo and lets the user edit or
''' delete it, keeping the two series combos from offering the same series. Each handler opens its
''' own SqlConnection from Application("Conexion") and sends any failure to
''' Application("PaginaError") with the error text and, where there is one, the SQL.
''' </summary>
Public Class estacion_trabajo
   Inherits System.Web.UI.Page
   Implements System.Web.SessionState.IRequiresSessionState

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
    ''' Runs on every request, post-backs included, before any button or combo handler, so the
    ''' session values, permission check and center labels it sets are fresh when those handlers
    ''' run. On the first request it also fills the combos and the station's fields; on a post-back
    ''' it only checks whether a delete was confirmed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Stores the value Identificador.ObtenerCadenaLID returns for the client address;
            ' BtnLeer_Click later reads it back from Session("CadenaLID").
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The previous Session("idenvalidar") and the request's idenvalidar2 both go into the
            ' call, and the result replaces the session value; it is mirrored into the idenvalidar
            ' hidden field so the redirects to the station list can pass it on.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' Session("adaptador") is a copy of Session("IDSession"); the hidden field keeps it
            ' for the list redirect after a delete, and the center query below matches it against
            ' TEstacionesTrabajo.Identificador.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        ' One SqlCommand serves every query in this method, so each reuse clears its parameters
        ' first.
        Dim comando As New SqlCommand
        Dim conexion As SqlConnection
        Dim registro As SqlDataReader
        Dim cadena As String
        Dim Conexion_centro As String = Application("Conexion")

        ' Read on every request so the update and delete handlers, which run after Page_Load, find
        ' the station number in CNumEstacionTrabajo.
        CNumEstacionTrabajo.Text = Request("NumEstacionTrabajo")

        ' If opening fails, the redirect ends the request, so later code never runs with a
        ' connection that was not opened.
        Try
            conexion = New SqlConnection(Conexion_centro)
            conexion.Open()
            comando.Connection = conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' Permiso checks permission 91 for the validated identifier; only result 1 lets the page
        ' go on, filling LUsuario and CNumUsuario, the latter used as NumUsuario in every log row
        ' this page writes.
        Dim _class As New ClassSelvoto

        'Llamada a método de ClassSelvoto para validar permiso y obtener sobrenombre de usuario
        Select Case _class.Permiso(Application("Conexion"), Session("idenvalidar"), 91)
            ' Result 0 goes to the error page; conexion is closed before each redirect because the
            ' redirect ends the request and the Close at the end of Page_Load would never run.
            Case 0 : conexion.Close() : Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            ' Result -1 and any unlisted result (Case Else) show the same "no privileges" text on
            ' selvoto.asp through the three session messages.
            Case -1 : Session("mensaje1") = "Usuario no tiene Privilegios" : Session("mensaje2") = "Privilegio Denegado: Datos de Estacion de Servicio" : Session("mensaje3") = "Opcion: Configuracion de Estacion" : conexion.Close() : Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 : LUsuario.Text = _class.SobreNombre : CNumUsuario.Text = _class.NumUsuario
            ' Result 2 shows the suspended-user messages instead.
            Case 2 : Session("mensaje1") = "Usuario Suspendido" : Session("mensaje2") = "Pongase en Contacto con" : Session("mensaje3") = "el Administrador del Sistema" : conexion.Close() : Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case Else : Session("mensaje1") = "Usuario no tiene Privilegios" : Session("mensaje2") = "Privilegio Denegado: Datos de Estacion de Servicio" : Session("mensaje3") = "Opcion: Configuracion de Estacion" : conexion.Close() : Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        Try
            ' Finds the center through the station whose Identificador equals
            ' Session("adaptador"), the current session's station rather than the station being
            ' shown; CNumCentr then limits the series offered on the first load.
            cadena = "Select NumCentro, RazonSocial From TCentrosSelvoto " & "Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
            comando.CommandText = cadena
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@Identificador", CStr(Session("adaptador")))
            registro = comando.ExecuteReader()
            ' The result of Read is not tested: with no matching row, reading the fields throws
            ' and the Catch sends the user to the error page.
            registro.Read()
            CNumCentr.Text = registro("NumCentro")
            LRazonSocialCentro.Text = Trim(registro("RazonSocial"))
            registro.Close()
        Catch
            conexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + cadena)
        End Try

        Dim adaptador_datos As SqlDataAdapter

        ' Combos and station fields are filled only on the first request; on post-backs they keep
        ' their items and selections from view state, which the handlers below rely on.
        If Not Page.IsPostBack Then

            ' llenar combos
            Dim _dataSet As New DataSet
            Try
                ' Series of the session's center plus those with NumCentro 0, which every center
                ' sees; T-SQL Str right-aligns the number in ten characters by default, so
                ' Descripcion "A" with NumFacturaSerie 12 shows as "A", eight spaces and "12".
                cadena = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = @NumCentro or NumCentro = 0)"
                adaptador_datos = New SqlDataAdapter(cadena, conexion)
                adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentr.Text)
                adaptador_datos.Fill(_dataSet, "TSeriesFact")
                CSerie1.DataTextField = "Descripcion"
                CSerie1.DataValueField = "NumSerie"
                ' Both combos are bound to the same DefaultView, so they start with identical
                ' items; the station's own series are removed from the opposite combo further
                ' down.
                CSerie1.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
                CSerie1.DataBind()

                CSerie2.DataTextField = "Descripcion"
                CSerie2.DataValueField = "NumSerie"
                CSerie2.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
                CSerie2.DataBind()
            Catch
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=59&error=" + Err.Description + "&sql=" + cadena)
            End Try

            Try
                cadena = "Select NumCentro, Siglas From TCentrosSelvoto Where NumCentro > 0  and Siglas <> 'BORRADO.'"
                ' Reuses the adapter from the series query with new SQL; the @NumCentro parameter
                ' stays attached but this query does not reference it. The filter drops center 0
                ' and any center whose Siglas is 'BORRADO.'.
                adaptador_datos.SelectCommand.CommandText = cadena
                adaptador_datos.Fill(_dataSet, "TCentrosSelvoto")
                CNumCentro.DataTextField = "Siglas"
                CNumCentro.DataValueField = "NumCentro"
                CNumCentro.DataSource = _dataSet.Tables("TCentrosSelvoto").DefaultView
                CNumCentro.DataBind()
            Catch
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=42&error=" + Err.Description + "&sql=" + cadena)
            End Try

            ' Loads the station named by the request's NumEstacionTrabajo; the subqueries resolve
            ' its center's Siglas and both series' display text in the same form as the combos. L
            ' labels feed the read-only panel, C controls the edit panel.
            Try
                cadena = "Select " + vbTab +
                            "Identificador, " +
                            "Descripcion, " +
                            "NumSerie1, " +
                            "NumSerie2, " +
                            "NumCentro, " +
                            "Siglas=(Select Siglas From TCentrosSelvoto Where NumCentro = TEstacionesTrabajo.NumCentro), " +
                            "Serie1=(Select Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where NumSerie = TEstacionesTrabajo.NumSerie1), " +
                            "Serie2=(Select Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where NumSerie = TEstacionesTrabajo.NumSerie2) " +
                         "From TEstacionesTrabajo Where NumEstacionTrabajo = @NumEstacionTrabajo"

                comando.CommandText = cadena
                comando.Parameters.Clear()
                comando.Parameters.AddWithValue("@NumEstacionTrabajo", CNumEstacionTrabajo.Text)
                registro = comando.ExecuteReader()
                registro.Read()
                LIdentificador.Text = registro("Identificador")
                CIdentificador.Text = Trim(registro("Identificador"))
                LDescripcion.Text = registro("Descripcion")
                CDescripcion.Text = Trim(registro("Descripcion"))
                LSiglas.Text = Trim(registro("Siglas"))
                ' FindByValue returns Nothing when the value is absent; IndexOf then gives -1 and
                ' the combo is left with no selection.
                CNumCentro.SelectedIndex = CNumCentro.Items.IndexOf(CNumCentro.Items.FindByValue(registro("NumCentro")))
                LSerie1.Text = registro("Serie1")
                LSerie2.Text = registro("Serie2")
                CSerie1.SelectedIndex = CSerie1.Items.IndexOf(CSerie1.Items.FindByValue(registro("NumSerie1")))
                CSerie2.SelectedIndex = CSerie2.Items.IndexOf(CSerie2.Items.FindByValue(registro("NumSerie2")))
                ' A value of 0 means no series; otherwise each combo loses the series chosen in
                ' the other, so the two cannot be equal. Example: NumSerie1 3 and NumSerie2 5
                ' remove 5 from CSerie1 and 3 from CSerie2. A series missing from the list gives
                ' RemoveAt(-1), which throws into the Catch below.
                If registro("NumSerie2") <> 0 Then
                    CSerie1.Items.RemoveAt(CSerie1.Items.IndexOf(CSerie1.Items.FindByValue(registro("NumSerie2"))))
                End If
                If registro("NumSerie1") <> 0 Then
                    CSerie2.Items.RemoveAt(CSerie2.Items.IndexOf(CSerie2.Items.FindByValue(registro("NumSerie1"))))
                End If
                registro.Close()
            Catch
                conexion.Close()
                ' Also reached when no station matches, since reading from an empty reader throws;
                ' hence the hint that the row was probably deleted.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=173&ref=ref2=Probablemente haya sido Borrado&error=" + Err.Description + "&sql=" + cadena)
            End Try

        Else
            ' A post-back with hid_f "1" is the confirmed delete requested through BtnEliminar1 or
            ' BtnEliminar2; the connection is closed first because EliminarEstacion ends with a
            ' redirect and control never comes back here.
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                conexion.Close()
                EliminarEstacion()
            End If
        End If

        ' Reached only on paths that did not redirect.
        conexion.Close()
        conexion = Nothing

    End Sub

   ''' <summary>
   ''' Both delete buttons only ask for confirmation; the delete itself happens on a later
   ''' post-back, when Page_Load finds "1" in the field named by the second argument, hid_f.
   ''' </summary>
   Private Sub BtnEliminar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar1.Click

      Mensaje.confirm("Seguro que quiere Eliminar la Estacion de Trabajo: " & LDescripcion.Text & "?", "hid_f")

   End Sub

   Private Sub BtnEliminar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar2.Click

      Mensaje.confirm("Seguro que quiere Eliminar la Estacion de Trabajo: " & LDescripcion.Text & "?", "hid_f")

   End Sub

   ''' <summary>
   ''' Deletes the station and writes one TBitacora row in one transaction, then returns to the
   ''' station list carrying idenvalidar and adaptador from the hidden fields. Because that final
   ''' redirect ends the request, callers must release their own resources before calling it.
   ''' </summary>
   Protected Sub EliminarEstacion()

      Dim comando As New SqlCommand
      Dim conexion As SqlConnection
      Dim cadena As String
      Dim Conexion_centro As String = Application("Conexion")
      Dim transaccion As SqlTransaction

      Try
         conexion = New SqlConnection(Conexion_centro)
         conexion.Open()
         ' Both statements below run on comando with this transaction attached; SqlClient refuses
         ' to execute a command on a connection with a pending transaction unless the command
         ' carries it.
         transaccion = conexion.BeginTransaction("BajaProducto")
         comando.Connection = conexion
         comando.Transaction = transaccion
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
      End Try

      Try
         ' eliminar estacion de trabajo
         cadena = "Delete From TEstacionesTrabajo Where NumEstacionTrabajo = @NumEstacionTrabajo"
         comando.CommandText = cadena
         comando.Parameters.Clear()
         ' CNumEstacionTrabajo was filled from the request by Page_Load on this same post-back.
         comando.Parameters.AddWithValue("@NumEstacionTrabajo", CNumEstacionTrabajo.Text.ToString)
         comando.ExecuteNonQuery()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-2&err=212&ref=" + CNumEstacionTrabajo.Text + "&error=" + Err.Description + "&sql=" + cadena)
      End Try

      Try
         ' Agregar a bitacora
         cadena = "Insert Into TBitacora (" &
                  "NumUsuario, " &
                  "NumEstacionTrabajo, " &
                  "Descripcion" &
                  ") Values (" &
                  "@NumUsuario," &
                  "@NumEstacionTrabajo," &
                  "@Descripcion" &
                  ")"
         comando.CommandText = cadena
         comando.Parameters.Clear()
         comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
         comando.Parameters.AddWithValue("@NumEstacionTrabajo", CNumEstacionTrabajo.Text.ToString)
         ' LDescripcion keeps the text loaded on the first request through view state; Left keeps
         ' at most 34 characters, so with the 26-character prefix the log text is at most 60
         ' characters.
         comando.Parameters.AddWithValue("@Descripcion", "Elimino Estacion Trabajo: " & Left(LDescripcion.Text, 34))
         comando.ExecuteNonQuery()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=" +
                          "Elimino Estacion Trabajo: " +
                          LDescripcion.Text + "&error=" + Err.Description + "&sql=" + cadena)
      End Try

      Try
         ' Commit makes the delete and the log row permanent together; if it fails, both are
         ' rolled back.
         transaccion.Commit()
      Catch
         transaccion.Rollback()
         Response.Redirect(Application("PaginaError") + "?back=-2&err=225&error=" + Err.Description + "&sql=" + cadena)
      Finally
         conexion.Close()
      End Try
      ' adaptador.Value is the session's identifier set in Page_Load.
      Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx?idenvalidar=" & idenvalidar.Value & "&adaptador=" & adaptador.Value)

   End Sub

   ''' <summary>
   ''' Leaves for the station list without the idenvalidar or adaptador values that the save and
   ''' delete redirects pass.
   ''' </summary>
   Private Sub BtnSalir1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir1.Click
      Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx")
   End Sub

   Private Sub BtnSalir2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir2.Click
      Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx")
   End Sub

   ''' <summary>
   ''' Only switches from the read-only panel to the edit panel and focuses the identifier box;
   ''' nothing is read or written here.
   ''' </summary>
   Private Sub BtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnModificar.Click
      PanelConsulta.Visible = False
      PanelModificacion.Visible = True
      Javascript.SetFocusControl("CIdentificador", Me.Page)
   End Sub

   ''' <summary>
   ''' Saves the edit panel: updates the station and logs the change in one transaction, then
   ''' returns to the list. Page_Load has already run on this post-back, repeating the permission
   ''' check, and because it does not rebind on post-backs the combos still hold the user's choices.
   ''' </summary>
   Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click

      Dim comando As New SqlCommand
      Dim conexion As SqlConnection
      Dim cadena As String
      Dim Conexion_centro As String = Application("Conexion")
      Dim transaccion As SqlTransaction

      Try
         conexion = New SqlConnection(Conexion_centro)
         conexion.Open()
         transaccion = conexion.BeginTransaction("BajaProducto")
         comando.Connection = conexion
         comando.Transaction = transaccion
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
      End Try

      ' Every editable column is written back, changed or not, keyed on the station number from
      ' the request.
      cadena = "Update TEstacionesTrabajo set " & _
               "  Identificador = @Identificador" & _
               ", NumCentro = @NumCentro" & _
               ", Descripcion = @Descripcion" & _
               ", NumSerie1 = @NumSerie1" & _
               ", NumSerie2 = @NumSerie2" & _
               " Where NumEstacionTrabajo = @NumEstacionTrabajo"

      comando.CommandText = cadena
      comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
      comando.Parameters.AddWithValue("@NumCentro", CNumCentro.SelectedItem.Value)
      comando.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
      comando.Parameters.AddWithValue("@NumSerie1", CSerie1.SelectedItem.Value)
      comando.Parameters.AddWithValue("@NumSerie2", CSerie2.SelectedItem.Value)
      comando.Parameters.AddWithValue("@NumEstacionTrabajo", CNumEstacionTrabajo.Text)
      Try
         comando.ExecuteNonQuery()
      Catch
         ' On failure the update is rolled back before leaving for the error page.
         transaccion.Rollback()
         Response.Redirect(Application("PaginaError") + "?back=-1&err=130&error=" + Err.Description + "&sql=" + cadena)
      End Try

      Try
         ' Agregar a bitacora
         cadena = "Insert Into TBitacora (" & _
                  "NumUsuario, " & _
                  "NumEstacionTrabajo, " & _
                  "Descripcion" & _
                  ") Values (" & _
                  "@NumUsuario," & _
                  "@NumEstacionTrabajo," & _
                  "@DescripcionBitacora" & _
                  ")"
         comando.CommandText = cadena
         comando.Parameters.Clear()
         comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
         comando.Parameters.AddWithValue("@NumEstacionTrabajo", CNumEstacionTrabajo.Text)
         ' "Modif. Estacion Trabajo: " is 25 characters and Left keeps 35 of the new description,
         ' so this text is at most 60 characters, the same bound as the delete log.
         comando.Parameters.AddWithValue("@DescripcionBitacora", "Modif. Estacion Trabajo: " & Left(CDescripcion.Text, 35))
         comando.ExecuteNonQuery()
      Catch
         transaccion.Rollback()
         Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=" + _
                           "Alta de Estacion de Trabajo: " + _
                           CDescripcion.Text + "&error=" + Err.Description + "&sql=" + cadena)
      End Try

      Try
         transaccion.Commit()
      Catch
         transaccion.Rollback()
         Response.Redirect(Application("PaginaError") + "?back=-1&err=140&error=" + Err.Description + "&sql=" + cadena)
      Finally
         conexion.Close()
      End Try
      ' The list receives the newly saved CIdentificador as adaptador, not the session value that
      ' the delete path passes.
      Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx?idenvalidar=" & idenvalidar.Value & "&adaptador=" & CIdentificador.Text)


   End Sub

   ''' <summary>
   ''' Rebuilds CSerie2 after CSerie1 changes: it reloads the series for the center now chosen in
   ''' CNumCentro plus NumCentro 0, leaves out the series just picked in CSerie1 unless that is 0,
   ''' and re-selects CSerie2's previous value. Example: setting CSerie1 to 4 while CSerie2 shows 7
   ''' reloads CSerie2 without 4 and selects 7 again.
   ''' </summary>
   Private Sub CSerie1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSerie1.SelectedIndexChanged
      Dim adaptador_datos As SqlDataAdapter
      Dim conexion As SqlConnection
      Dim _dataSet As DataSet
      Dim cadena As String

      Dim Conexion_centro As String = Application("Conexion")
      ' Holds the other combo's value captured before DataBind, because rebinding replaces the
      ' items and loses the selection.
      Dim Dropvalue As Integer


      Try
         conexion = New SqlConnection(Conexion_centro)
         conexion.Open()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
      End Try

      _dataSet = New DataSet
      Try
         Dropvalue = CSerie2.SelectedItem.Value
         cadena = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = @NumCentro or NumCentro = 0) "
         ' When CSerie1 is 0 no exclusion is added, and @NumSerie is supplied but unused.
         If CSerie1.SelectedItem.Value <> 0 Then
            cadena += "and NumSerie not in (@NumSerie)"
         End If
         adaptador_datos = New SqlDataAdapter(cadena, conexion)
         adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentro.SelectedItem.Value)
         adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumSerie", CSerie1.SelectedItem.Value)
         adaptador_datos.Fill(_dataSet, "TSeriesFact")
         CSerie2.DataTextField = "Descripcion"
         CSerie2.DataValueField = "NumSerie"
         CSerie2.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
         CSerie2.DataBind()
         CSerie2.SelectedIndex = CSerie2.Items.IndexOf(CSerie2.Items.FindByValue(Dropvalue))
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=59&error=" + Err.Description + "&sql=" + cadena)
      End Try
      conexion.Close()


   End Sub

   ''' <summary>
   ''' Mirror of CSerie1_SelectedIndexChanged: rebuilds CSerie1 without the series picked in CSerie2
   ''' and restores CSerie1's earlier selection.
   ''' </summary>
   Private Sub CSerie2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSerie2.SelectedIndexChanged
      Dim adaptador_datos As SqlDataAdapter
      Dim conexion As SqlConnection
      Dim _dataSet As DataSet
      Dim cadena As String
      Dim Conexion_centro As String = Application("Conexion")
      Dim Dropvalue As Integer


      Try
         conexion = New SqlConnection(Conexion_centro)
         conexion.Open()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
      End Try

      _dataSet = New DataSet
      Try
         Dropvalue = CSerie1.SelectedItem.Value
         cadena = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = @NumCentro or NumCentro = 0) "
         If CSerie2.SelectedItem.Value <> 0 Then
            cadena += "and NumSerie not in (@NumSerie)"
         End If
         adaptador_datos = New SqlDataAdapter(cadena, conexion)
         adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentro.SelectedItem.Value)
         adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumSerie", CSerie2.SelectedItem.Value.ToString)
         adaptador_datos.Fill(_dataSet, "TSeriesFact")
         CSerie1.DataTextField = "Descripcion"
         CSerie1.DataValueField = "NumSerie"
         CSerie1.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
         CSerie1.DataBind()
         CSerie1.SelectedIndex = CSerie1.Items.IndexOf(CSerie1.Items.FindByValue(Dropvalue))
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=59&error=" + Err.Description + "&sql=" + cadena)
      End Try
      conexion.Close()
   End Sub

   ''' <summary>
   ''' A new center changes which series apply, so both combos are rebound to that center's series
   ''' plus NumCentro 0, with no exclusion; previous selections are not restored.
   ''' </summary>
   Private Sub CNumCentro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CNumCentro.SelectedIndexChanged

      Dim adaptador_datos As SqlDataAdapter
      Dim conexion As SqlConnection
      Dim _dataSet As DataSet
      Dim cadena As String

      Dim Conexion_centro As String = Application("Conexion")

      Try
         conexion = New SqlConnection(Conexion_centro)
         conexion.Open()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
      End Try

      _dataSet = New DataSet
      Try
         cadena = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = @NumCentro or NumCentro = 0)"
         adaptador_datos = New SqlDataAdapter(cadena, conexion)
         adaptador_datos.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentro.SelectedItem.Value)
         adaptador_datos.Fill(_dataSet, "TSeriesFact")
         CSerie1.DataTextField = "Descripcion"
         CSerie1.DataValueField = "NumSerie"
         CSerie1.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
         CSerie1.DataBind()
         CSerie2.DataTextField = "Descripcion"
         CSerie2.DataValueField = "NumSerie"
         CSerie2.DataSource = _dataSet.Tables("TSeriesFact").DefaultView
         CSerie2.DataBind()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=59&error=" + Err.Description + "&sql=" + cadena)
      End Try
      conexion.Close()

   End Sub

   ''' <summary>
   ''' Fills the identifier box from Identificador.ObtenerAdaptador applied to the
   ''' Session("CadenaLID") value that Page_Load stored from the client address; the value is
   ''' written to the database only when BtnGuardar is clicked.
   ''' </summary>
   Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
      Try
         CIdentificador.Text = Identificador.ObtenerAdaptador(Session("CadenaLID"))
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
      End Try

   End Sub
End Class
