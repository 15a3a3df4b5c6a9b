''' <summary>
''' Registers a new work station from a center, an identifier, a description and two series, and
''' saves it with a log entry. Every request first refreshes session values and checks the user's
''' permission in Page_Load, which runs before any button or list event, so each handler runs only
''' once that check has let the page continue. The chosen center drives both series lists, and each
''' series list is rebuilt to leave out the series chosen in the other. Saving runs the station
''' insert, the key lookup and the log insert in one transaction, then redirects to the station list
''' with the validation value from the hidden field.
''' </summary>
Public Class alta_estacion_trabajo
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
      ' The string derived from the client address is kept in the session so BtnLeer_Click can
      ' later pass it to ObtenerAdaptador.
      Session("CadenaLID") = ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
      ' The validation value is recomputed on each request from the previous session value and the
      ' idenvalidar2 request field. It is then copied into the hidden idenvalidar field so the
      ' save redirect can forward it.
      Session("idenvalidar") = ObtenerIdentificador(Application.Item("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
      idenvalidar.Value = Session("idenvalidar")
    Catch
      ' Response.Redirect ends the request, so a failure here stops the page before the database
      ' is touched.
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=1100" & "&error=" & Err.Description)
    End Try


    Dim comando As New SqlClient.SqlCommand
    Dim conexion As SqlClient.SqlConnection
    Dim cadenasql As String
    Dim cadena_conexion As String = Application.Item("Conexion")
    Try
      conexion = New SqlClient.SqlConnection(cadena_conexion)
      conexion.Open()
      comando.Connection = conexion
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
    End Try
    Dim P As New ClassSelvoto

    ' The value returned for permission 91 picks the branch, and only 1 lets the page go on and
    ' fills the user labels. A value matching none of the four cases also lets the page go on, but
    ' leaves the labels unfilled.
    Select Case P.Permiso(Application.Item("Conexion"), Session("idenvalidar"), 91)
      Case 0 'error
        conexion.Close()
        Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
      Case -1 'sin privilegios
        Session("mensaje1") = "Usuario no tiene Privilegios"
        Session("mensaje2") = "Privilegio Denegado: Datos de Estacion de Servicio"
        Session("mensaje3") = "Opcion: Configuracion de Estacion"
        conexion.Close()
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
      Case 1
        LUsuario.Text = P.SobreNombre
        ' The label keeps the user number across postbacks, and BtnAceptar_Click writes this value
        ' to TBitacora.
        CNumUsuario.Text = P.NumUsuario
      Case 2 'suspendido
        Session("mensaje1") = "Usuario Suspendido"
        Session("mensaje2") = "Pongase en Contacto con"
        Session("mensaje3") = "el Administrador del Sistema"
        conexion.Close()
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Select

    Dim adaptador As SqlClient.SqlDataAdapter

    ' Lists are loaded only on the first request. On postbacks their items come back from view
    ' state, so the selected values stay available to the event handlers.
    If Not Me.Page.IsPostBack Then
      Dim DSLlena As DataSet
      DSLlena = New DataSet

      Try
        ' Centers numbered zero or less, or whose Siglas value is 'BORRADO.', are left out of the
        ' list.
        cadenasql = "Select NumCentro, Siglas From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
        adaptador = New SqlClient.SqlDataAdapter(cadenasql, conexion)
        adaptador.Fill(DSLlena, "TCentrosSelvoto")
        CNumCentro.DataTextField = "Siglas"
        CNumCentro.DataValueField = "NumCentro"
        CNumCentro.DataSource = DSLlena.Tables("TCentrosSelvoto").DefaultView
        CNumCentro.DataBind()
      Catch
        conexion.Close()
        Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=42" & "&error=" & Err.Description & "&sql=" & cadenasql)
      End Try

      Try
        ' After DataBind the first center is selected, so the series shown belong to that center
        ' plus the rows with NumCentro 0. If no centers came back, SelectedItem is Nothing and the
        ' redirect with code 59 is taken. STR pads the number to ten characters, so 'Serie A' with
        ' number 15 shows as 'Serie A' followed by eight spaces and 15.
        cadenasql = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = " & CNumCentro.SelectedItem.Value & " or NumCentro = 0)"
        ' The adapter from the center query is reused with only its command text replaced, so it
        ' runs on the same open connection.
        adaptador.SelectCommand.CommandText = cadenasql
        adaptador.Fill(DSLlena, "TSeriesFact")
        CSerie1.DataTextField = "Descripcion"
        CSerie1.DataValueField = "NumSerie"
        CSerie1.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
        CSerie1.DataBind()
        CSerie2.DataTextField = "Descripcion"
        CSerie2.DataValueField = "NumSerie"
        ' Both lists bind the same view, but each DropDownList copies the rows into its own items,
        ' so their selections stay independent.
        CSerie2.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
        CSerie2.DataBind()
      Catch
        conexion.Close()
        Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=59" & "&error=" & Err.Description & "&sql=" & cadenasql)
      End Try
    End If
    conexion.Close()
  End Sub

  Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
    Dim comando As New SqlClient.SqlCommand
    Dim conexion As SqlClient.SqlConnection
    Dim NumEstacionTrabajo As Integer
    Dim DR As SqlClient.SqlDataReader
    Dim cadenasql As String
    Dim cadena_conexion As String = Application.Item("Conexion")
    Dim transaccion As SqlClient.SqlTransaction
    Try
      conexion = New SqlClient.SqlConnection(cadena_conexion)
      conexion.Open()
      ' The insert, the key lookup and the log entry share this transaction, so a failure at any
      ' step also rolls back the station row.
      transaccion = conexion.BeginTransaction("BajaProducto")
      comando.Connection = conexion
      comando.Transaction = transaccion
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
    End Try
    Try
      ' Identifier and description go in as parameters. The center and both series numbers are
      ' taken from the selected list values and written into the statement text.
      cadenasql = "Insert Into TEstacionesTrabajo (Identificador, NumCentro, Descripcion, NumSerie1, NumSerie2)" & _
                  " Values(@Identificador," & CNumCentro.SelectedItem.Value & ",@Descripcion," & _
                  CSerie1.SelectedItem.Value & "," & CSerie2.SelectedItem.Value & ")"
      comando.CommandText = cadenasql
      comando.Parameters.Clear()
      comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
      comando.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
      comando.ExecuteNonQuery()
    Catch
      transaccion.Rollback()
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=130" & "&error=" & QuitarCambioDeLinea(Err.Description, cadenasql))
    End Try
    'Rescatar Clave
    Try
      ' Run on the same connection and transaction right after the insert, this returns the
      ' identity value generated there. It arrives as a numeric and is converted to Integer for
      ' the log row.
      comando.CommandText = "Select @@IDENTITY as ident"
      comando.Parameters.Clear()
      DR = comando.ExecuteReader
      DR.Read()
      NumEstacionTrabajo = DR.Item("ident")
      DR.Close()
    Catch
      transaccion.Rollback()
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=1008" & "&error=" & Err.Description & "&sql=" & cadenasql)
    End Try
    'Bitacora
    Try
      ' The new station number links the log entry to the row just inserted.
      cadenasql = "Insert Into TBitacora (NumUsuario, NumEstacionTrabajo, Descripcion)" & _
                    " Values (@NumUsuario," & NumEstacionTrabajo.ToString & ",@Descripcion)"
      comando.CommandText = cadenasql
      comando.Parameters.Clear()
      comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
      ' The 23-character prefix plus at most 37 characters of the description keeps the text at 60
      ' characters or fewer. A 50-character description is cut to 37, giving exactly 60.
      comando.Parameters.AddWithValue("@Descripcion", "Alta Estacion Trabajo: " & Left(CDescripcion.Text, 37))
      comando.ExecuteNonQuery()
    Catch
      transaccion.Rollback()
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=118" & "&ref=" & "Alta de Estacion de Trabajo: " & CDescripcion.Text & "&error=" & Err.Description & "&sql=" & cadenasql)
    End Try
    Try
      transaccion.Commit()
    Catch
      transaccion.Rollback()
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=140" & "&error=" & Err.Description & "&sql=" & cadenasql)
    Finally
      ' The connection is closed whether the commit succeeded or not.
      conexion.Close()
    End Try
    ' The list page receives the validation value from the hidden field and the new identifier
    ' under the name adaptador.
    Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx?idenvalidar=" & idenvalidar.Value & "&adaptador=" & CIdentificador.Text)
  End Sub

  Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
    ' Unlike the save redirect, this one passes no idenvalidar value.
    Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx")
  End Sub
  ''' <summary>
  ''' When the center changes, both series lists are rebound to that center's series plus those with
  ''' NumCentro 0, and any earlier choices in them are dropped.
  ''' </summary>
  Private Sub CNumCentro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CNumCentro.SelectedIndexChanged
    Dim adaptador As SqlClient.SqlDataAdapter
    Dim conexion As SqlClient.SqlConnection
    Dim DSLlena As DataSet
    Dim cadenasql As String
    Dim cadena_conexion As String = Application.Item("Conexion")

    Try
      conexion = New SqlClient.SqlConnection(cadena_conexion)
      conexion.Open()
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
    End Try

    DSLlena = New DataSet
    Try
      ' This query lists plain Descripcion, without the number that the other series queries
      ' append.
      cadenasql = "Select NumSerie, Descripcion From TSeriesFact Where (NumCentro = " & CNumCentro.SelectedItem.Value & " or NumCentro = 0)"
      adaptador = New SqlClient.SqlDataAdapter(cadenasql, conexion)
      adaptador.Fill(DSLlena, "TSeriesFact")
      CSerie1.DataTextField = "Descripcion"
      CSerie1.DataValueField = "NumSerie"
      CSerie1.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
      CSerie1.DataBind()
      CSerie2.DataTextField = "Descripcion"
      CSerie2.DataValueField = "NumSerie"
      CSerie2.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
      CSerie2.DataBind()
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=59" & "&error=" & Err.Description & "&sql=" & cadenasql)
    End Try
    conexion.Close()
  End Sub
  ''' <summary>
  ''' Rebuilds the second series list so it cannot offer the series chosen in the first, keeping the
  ''' second list's current choice when it is still listed.
  ''' </summary>
  Private Sub CSerie1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSerie1.SelectedIndexChanged
    Dim adaptador As SqlClient.SqlDataAdapter
    Dim Serie As Integer
    Dim conexion As SqlClient.SqlConnection
    Dim DSLlena As DataSet
    Dim cadenasql As String
    Dim cadena_conexion As String = Application.Item("Conexion")

    Try
      conexion = New SqlClient.SqlConnection(cadena_conexion)
      conexion.Open()
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
    End Try

    DSLlena = New DataSet
    Try
      ' The current second choice is saved before rebinding, because DataBind replaces the items
      ' and with them the selection.
      Serie = CSerie2.SelectedItem.Value
      cadenasql = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = " & CNumCentro.SelectedItem.Value & " or NumCentro = 0) "
      ' A first-list value of 0 adds no exclusion. Any other value, say 3, appends "and NumSerie
      ' not in (3)".
      If CSerie1.SelectedItem.Value <> 0 Then
        cadenasql = cadenasql & "and NumSerie not in (" & CSerie1.SelectedItem.Value & ")"
      End If
      adaptador = New SqlClient.SqlDataAdapter(cadenasql, conexion)
      adaptador.Fill(DSLlena, "TSeriesFact")
      CSerie2.DataTextField = "Descripcion"
      CSerie2.DataValueField = "NumSerie"
      CSerie2.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
      CSerie2.DataBind()
      ' FindByValue converts the saved Integer back to text. If that series is no longer listed it
      ' returns Nothing, IndexOf gives -1 and the selection is cleared.
      CSerie2.SelectedIndex = CSerie2.Items.IndexOf(CSerie2.Items.FindByValue(Serie))
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=59" & "&error=" & Err.Description & "&sql=" & cadenasql)
    End Try
    conexion.Close()
  End Sub
  ''' <summary>
  ''' Mirrors CSerie1_SelectedIndexChanged: the first series list is rebuilt to exclude the second
  ''' list's choice and keeps its own choice when that is still present.
  ''' </summary>
  Private Sub CSerie2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSerie2.SelectedIndexChanged
    Dim adaptador As SqlClient.SqlDataAdapter
    Dim Serie As Integer
    Dim conexion As SqlClient.SqlConnection
    Dim DSLlena As DataSet
    Dim cadenasql As String
    Dim cadena_conexion As String = Application.Item("Conexion")

    Try
      conexion = New SqlClient.SqlConnection(cadena_conexion)
      conexion.Open()
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=0" & "&ref=" & "Base Datos: " & Application.Item("BD") & ", Servidor: " & Application.Item("Servidor") & "&error=" & Err.Description)
    End Try

    DSLlena = New DataSet
    Try
      Serie = CSerie1.SelectedItem.Value
      cadenasql = "Select NumSerie, Descripcion=Descripcion+Str(NumFacturaSerie) From TSeriesFact Where (NumCentro = " & CNumCentro.SelectedItem.Value & " or NumCentro = 0) "
      If CSerie2.SelectedItem.Value <> 0 Then
        cadenasql = cadenasql & "and NumSerie not in (" & CSerie2.SelectedItem.Value.ToString & ")"
      End If
      adaptador = New SqlClient.SqlDataAdapter(cadenasql, conexion)
      adaptador.Fill(DSLlena, "TSeriesFact")
      CSerie1.DataTextField = "Descripcion"
      CSerie1.DataValueField = "NumSerie"
      CSerie1.DataSource = DSLlena.Tables("TSeriesFact").DefaultView
      CSerie1.DataBind()
      CSerie1.SelectedIndex = CSerie1.Items.IndexOf(CSerie1.Items.FindByValue(Serie))
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=59" & "&error=" & Err.Description & "&sql=" & cadenasql)
    End Try
    conexion.Close()
  End Sub
  Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
    Try
      ' Uses the session string stored by Page_Load earlier in this same request to fill the
      ' identifier box, whose text BtnAceptar_Click inserts as Identificador.
      CIdentificador.Text = ObtenerAdaptador(Session("CadenaLID"))
    Catch
      Response.Redirect(Application.Item("PaginaError") & "?back=-1&err=1100" & "&error=" & Err.Description)
    End Try
  End Sub
End Class
