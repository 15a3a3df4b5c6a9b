Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports BunnyBear

Partial Public Class reportes_empresa
    Inherits System.Web.UI.Page

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included: it renews the identifier in Session, checks the
    ''' page permission, and only on the first request fills the company data, the workstation's
    ''' centre number and the text formats. Any failure redirects to the error page given by
    ''' Application("PaginaError").
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página

        Try
            'Identificador del Centro Selvoto
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is computed from the previous Session value and the idenvalidar2
            ' request field with mode 1; BtnLeer_Click calls the same routine with mode 2.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The hidden field carries the identifier to the browser so that BtnCancelar_Click can
            ' pass it on to the listing page.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Try
            'Adaptador conectado al Centro Selvoto
            Session("adaptador") = Session("IDSession")
            ' The adaptador value is just the session id. On the first request it is looked up in
            ' TEstacionesTrabajo to find the centre number.
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        'Crear Objeto Command para instrucciones SQL
        Dim Comando As New SqlCommand
        ' One connection is opened here and shared by the three first-request queries. It is
        ' closed in the Finally blocks below.
        Dim ConeccionStr As String = Application("Conexion")
        Dim Coneccion As SqlConnection
        Dim Sqlstr As String
        Dim dr As SqlDataReader
        Try
            'Abrir Conección con la Base de Datos
            Coneccion = New SqlConnection(ConeccionStr)
            Coneccion.Open()
            Comando.Connection = Coneccion
        Catch
            ' The error URL names the database and server from Application state. The sql
            ' parameter is left empty because no query has run yet.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
        End Try

        Try
        'Validar Acceso a la Página
        Dim x As New ClassSelvoto
        ' Only results 0, -1, 1 and 2 are handled. Any other value matches no Case, so the page
        ' goes on loading with no redirect and with LUsuario left unset.
        Select Case x.Permiso(Application("Conexion"), Session("idenvalidar"), 57)
            Case 0 'No se pudo verificar 
                ' Err.Description here is whatever error was last recorded, since Permiso
                ' returning 0 does not raise one itself.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")

            Case -1 'No tiene Privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Reportes Empresas"
                Session("mensaje3") = "Opcion: Reportes Generales"
                ' Cases -1 and 2 differ only in the three Session messages that the target page
                ' shows when it gets mensaje=1.
                Response.Redirect("/centro/selvoto.asp?mensaje=1")

            Case 1 'Privilegio Concedido
                ' The user's nickname is read from the object after Permiso has run, so it must
                ' follow that call.
                LUsuario.Text = x.SobreNombre


            Case 2 'Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


        'Verificar si es la Primera vez
        If Not Page.IsPostBack Then

            'Numero de la Empresa
            CNumEmpresa.Text = Request("NumEmpresa")

            'Datos Generales de la Empresa
            Try
                ' One row per company. The correlated subqueries turn the type and operating state
                ' codes into descriptions and count the company's conductors and vehicles. Those
                ' counts decide below whether report options 6 and 7 are disabled.
                Sqlstr = "Select RazonSocial, Siglas, RFC, Saldo, FechaUltCorte, TipoEmpresa=(Select Descripcion From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa),NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa),NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa),EstadoOper=(Select Descripcion From TTEstadoOperEmpresas Where EstadoOperEmpresas = TEmpresas.EstadoOper) From TEmpresas Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = Sqlstr
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                dr = Comando.ExecuteReader
                ' Only the first row is read. If the company number matches nothing, the Item
                ' calls below throw and the Catch redirects with err=160.
                dr.Read()
                CRazonSocial.Text = dr.Item("RazonSocial")
                CSiglas.Text = dr.Item("Siglas")
                CRFC.Text = dr.Item("RFC")
                ' FormatCurrency uses the server's current culture for the symbol and separators.
                CSaldo.Text = FormatCurrency(dr.Item("Saldo"))
                CTipoEmpresa.Text = dr.Item("TipoEmpresa")
                CNumConductores.Text = dr.Item("NumConductores").ToString() & " Conductores"
                CNumVehiculos.Text = dr.Item("NumVehiculos").ToString() & " Vehiculos"
                CEstadoOper.Text = dr.Item("EstadoOper")
                ' The raw last-cut date is kept in a hidden field. BtnAceptar_Click compares it
                ' with the chosen end date to decide whether to move it forward.
                CFechaUltCorte.Value = dr.Item("FechaUltCorte")
                CFechaInicial.Value = FormatDateTime(dr.Item("FechaUltCorte"), DateFormat.ShortDate)
                ' The hour box holds four digits with no colon: for a short time such as 14:35,
                ' the first two and last two characters give "1435". BtnAceptar_Click puts the
                ' colon back.
                CHoraInicial.Text = Left(FormatDateTime(dr.Item("FechaUltCorte"), DateFormat.ShortTime), 2) & Right(FormatDateTime(dr.Item("FechaUltCorte"), DateFormat.ShortTime), 2)
                ' The default range runs from the last cut to the current server time.
                CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
                CHoraFinal.Text = Left(FormatDateTime(Now, DateFormat.ShortTime), 2) & Right(FormatDateTime(Now, DateFormat.ShortTime), 2)
                ' The "hasta" date for the credit report defaults to the same end point as the
                ' range.
                CFechaHasta.Value = CFechaFinal.Value
                CHoraHasta.Text = CHoraFinal.Text
                If dr.Item("NumConductores") = 0 Then
                    ' The option with value 6 is not removed. Its value is changed to -1, so
                    ' choosing it lands in Case -1 in both TipoReporte_SelectedIndexChanged and
                    ' BtnAceptar_Click, which show the "no conductors or vehicles" alert.
                    TipoReporte.Items(TipoReporte.Items.IndexOf(TipoReporte.Items.FindByValue("6"))).Value = "-1"
                End If
                If dr.Item("NumVehiculos") = 0 Then
                    ' The same treatment applies to option 7 when the company has no vehicles.
                    TipoReporte.Items(TipoReporte.Items.IndexOf(TipoReporte.Items.FindByValue("7"))).Value = "-1"
                End If

            Catch
                ' The error URL carries the company number and the failing SQL text for the error
                ' page.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & CNumEmpresa.Text & "&error=" & Err.Description & "&sql=" & Sqlstr)
            Finally
                If dr IsNot Nothing Then dr.Close()
            End Try

            'NumCentro del adaptador
            Try
                ' Maps the workstation identifier to its centre through TEstacionesTrabajo. The
                ' outer select on TCentrosSelvoto returns no row if that centre does not exist,
                ' which makes dr.Item throw and triggers the err=19 redirect.
                Sqlstr = "Select NumCentro From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Adaptador )"
                Comando.CommandText = Sqlstr
                Comando.Parameters.AddWithValue("@Adaptador", Session("adaptador").ToString)
                dr = Comando.ExecuteReader
                dr.Read()
                ' CNumCentro is sent as NumCentro in every report URL built by BtnAceptar_Click.
                CNumCentro.Text = dr.Item("NumCentro")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=19&ref=" & Session("adaptador") & "&error=" & Err.Description & "&sql=" & Sqlstr)
            Finally
                dr.Close()
            End Try

            'Obtener los Formatos
            Try
                ' Only formats with a number above zero are listed, sorted by name, for the text
                ' report (type 10).
                Sqlstr = "Select NumFormato, Nombre From TFormatosRepTexto Where NumFormato > 0 Order By Nombre"
                Comando.CommandText = Sqlstr
                dr = Comando.ExecuteReader
                CNumFormato.DataTextField = "Nombre"
                CNumFormato.DataValueField = "NumFormato"
                CNumFormato.DataSource = dr
                ' The list is bound straight from the open reader, so the reader must stay open
                ' until DataBind returns; Finally closes it afterwards.
                CNumFormato.DataBind()
            Catch
            Finally
                dr.Close()
                Coneccion.Close()
            End Try

            ' RM=1 preselects the list item at position 13 by index, not by value, and hides the
            ' detail and movement-type panels.
            If Request("RM") = "1" Then
                TipoReporte.SelectedIndex = 13
                PanelDetallado.Visible = False
                PanelTipoMov.Visible = False
            End If

            ' Each keypress in the search box calls the client script submitbuscar with the search
            ' button's id.
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")

        End If
        Finally
            ' Guarantees the shared connection is closed even when a redirect or exception leaves
            ' the block early.
            If Coneccion IsNot Nothing Then Coneccion.Close()
        End Try
        Coneccion.Close()

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Returns to the company listing. The hidden identifier is sent along so that page can
        ' validate the user again.
        Response.Redirect("/centro/reportes/repempresas/listar_empresas.aspx?idenvalidar=" & idenvalidar.Value.ToString())
    End Sub

    Private Sub TipoReporte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoReporte.SelectedIndexChanged

        ' Every panel is reset to a default layout first, so each report type below only has to
        ' switch on what it needs.
        PanelTipoMov.Visible = False
        PanelCondVehi.Visible = False
        PanelDatosCondVehi.Visible = False
        PanelSoloConductores.Visible = False
        PanelSoloVehiculos.Visible = False
        PanelDetallado.Visible = True
        PanelFechas.Visible = True
        PanelRelacionCredito.Visible = False
        PanelFechaFact.Visible = False
        PanelTexto.Visible = False

        ' Value is a string compared with numeric cases, so VB converts it to a number. The "-1"
        ' set on first load therefore matches Case -1.
        Select Case TipoReporte.SelectedItem.Value
            Case 0 '"Movimientos de la Cuenta Global"
                PanelTipoMov.Visible = True
                PanelDetallado.Visible = False

            Case 1 '"Saldo de Conductores y Vehiculos"
                PanelTipoMov.Visible = True

            Case 2 '"Consumos Realizados por Conductores"
                PanelSoloConductores.Visible = True

            Case 3 '"Consumos Realizados por Vehiculos"
                PanelSoloVehiculos.Visible = True

            Case 11 '"Consumos Realizados por el Centro"
                PanelDetallado.Visible = False

            ' Cases 4 and 5 have empty bodies and VB Select does not fall through, so they keep
            ' the default layout set above.
            Case 4 '"Cargas a Conductores"
            Case 5 '"Cargas a Vehiculos"
            Case 6 '"Consumos de un Conductor"
                ' Paging is reset so a freshly chosen list starts on its first page. The report
                ' type panel is hidden until a row is picked in DatosCondVehi_ItemCommand.
                DatosCondVehi.CurrentPageIndex = 0
                PanelCondVehi.Visible = True
                PanelTipoReporte.Visible = False
                CBusqueda2.Text = ""
                DoDataBind("Cond")
                LDatosCondVehi.Text = "Datos Conductor"
                ' CondVehi records which list is showing so that paging, searching and reading
                ' rebind the same table.
                CondVehi.Text = "Cond"
                BtnCambiarCondVehi.Text = "Cambiar Conductor"

            Case 7 '"Consumos de un Vehiculo"
                DatosCondVehi.CurrentPageIndex = 0
                PanelCondVehi.Visible = True
                PanelTipoReporte.Visible = False
                CBusqueda2.Text = ""
                DoDataBind("Vehi")
                LDatosCondVehi.Text = "Datos Vehiculo"
                CondVehi.Text = "Vehi"
                BtnCambiarCondVehi.Text = "Cambiar Vehiculo"

            Case 12 '"Cargas de un Vehiculo"
                DatosCondVehi.CurrentPageIndex = 0
                PanelCondVehi.Visible = True
                PanelTipoReporte.Visible = False
                CBusqueda2.Text = ""
                DoDataBind("Vehi")
                LDatosCondVehi.Text = "Datos Vehiculo"
                CondVehi.Text = "Vehi"
                BtnCambiarCondVehi.Text = "Cambiar Vehiculo"
                ' This branch is the vehicle branch of case 7, except that the detail panel is
                ' hidden afterwards.
                PanelDetallado.Visible = False

            Case 8 '"Facturado vs Cobrado"
                PanelFechaFact.Visible = True

            Case 9 '"Relacion de Creditos"
                PanelRelacionCredito.Visible = True
                ' The credit report uses only the single "hasta" date, so the range panel is
                ' hidden.
                PanelFechas.Visible = False
                PanelDetallado.Visible = False

            Case 10 '"Reporte de Texto"
                PanelTexto.Visible = True
                PanelDetallado.Visible = False

            Case 13 '"Reporte de Relaciones"
                PanelDetallado.Visible = False

            Case -1 'Reporte no valido por el tipo
                Mensaje.alert("Reporte No Valido porque no tiene Conductores o Vehiculos")
                ' The selection goes back to the first item and the layout of case 0 is shown
                ' again, since the invalid option has no layout of its own.
                TipoReporte.SelectedIndex = 0
                PanelTipoMov.Visible = True
                PanelDetallado.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Leaves the conductor/vehicle picker and restores the type list at its first item with the
    ''' case 0 layout.
    ''' </summary>
    Private Sub BtnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresar.Click
        PanelCondVehi.Visible = False
        PanelTipoReporte.Visible = True
        TipoReporte.SelectedIndex = 0
        PanelTipoMov.Visible = True
        PanelCondVehi.Visible = False
        PanelDetallado.Visible = False
        PanelFechas.Visible = True
        PanelRelacionCredito.Visible = False
    End Sub

    ''' <summary>
    ''' Fills DatosCondVehi with the company's conductors ("Cond") or vehicles ("Vehi") whose
    ''' identifier, nickname/plates or name/description contain the search text. An empty search
    ''' text matches every row because the pattern becomes '%%'.
    ''' </summary>
    Protected Sub DoDataBind(ByVal CondVehi As String)
        Dim Conexion As SqlConnection
        Dim dataAdapt As SqlDataAdapter
        Dim ds As DataSet
        Dim sqlstr As String
        Dim ConexionStr As String = Application("Conexion")
        Dim x As Integer

        Try
            Conexion = New SqlConnection(ConexionStr)
            Conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & sqlstr)
        End Try

        Try
            Select Case CondVehi
                Case "Cond"
                    ' Both queries alias their columns to the same names (NumCondVehi,
                    ' SobreNombre, Nombre, Depto), so one grid layout serves conductors and
                    ' vehicles alike.
                    sqlstr = "Select NumCondVehi=NumConductor, EstadoOper, SobreNombre, Nombre, CreditoMax, UnidadDeSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto) From TConductores Where NumEmpresa = @NumEmpresa and (Identificador like '%' + @Busqueda + '%' or SobreNombre Like '%' + @Busqueda + '%' or Nombre Like '%' + @Busqueda + '%') Order By Nombre"
                Case "Vehi"
                    sqlstr = "Select NumCondVehi=NumVehiculo, EstadoOper, SobreNombre=Placas, Nombre=Descripcion, CreditoMax, UnidadDeSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.NumDepto) From TVehiculos Where NumEmpresa = @NumEmpresa and (Identificador like '%' + @Busqueda + '%' or Placas Like '%' + @Busqueda + '%' or Descripcion Like '%' + @Busqueda + '%') Order By Descripcion"
            End Select

            dataAdapt = New SqlDataAdapter(sqlstr, Conexion)
            dataAdapt.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            dataAdapt.SelectCommand.Parameters.AddWithValue("@Busqueda", CBusqueda2.Text)
            ds = New DataSet()
            ' The table is named TConductores for both lists; the grid source below reads it by
            ' that name.
            dataAdapt.Fill(ds, "TConductores")

            DatosCondVehi.DataSource = ds.Tables("TConductores").DefaultView
            DatosCondVehi.DataBind()

            ' Only the rows of the current grid page are in Items. Cells are read by position, so
            ' the grid's column order must match these indices.
            For x = 0 To DatosCondVehi.Items.Count - 1
                ' Rows whose cell 1 text is "0" are drawn white on red.
                If DatosCondVehi.Items(x).Cells(1).Text = "0" Then
                    DatosCondVehi.Items(x).BackColor = Drawing.Color.Red
                    DatosCondVehi.Items(x).ForeColor = Drawing.Color.White
                End If

                ' When cell 7 is "0", cell 4 is formatted as currency. Otherwise it becomes a
                ' number with " lt" appended; under a culture using a dot, 150 becomes "150.00
                ' lt".
                If DatosCondVehi.Items(x).Cells(7).Text = "0" Then
                    DatosCondVehi.Items(x).Cells(4).Text = FormatCurrency(DatosCondVehi.Items(x).Cells(4).Text)
                Else
                    DatosCondVehi.Items(x).Cells(4).Text = FormatNumber(DatosCondVehi.Items(x).Cells(4).Text) & " lt"
                End If
            Next

            ' Return inside Try still runs Finally, so the connection is closed on the normal path
            ' too.
            Return
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & sqlstr)
        Finally
            Conexion.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Picking a row stores its number for the report URL (NumConductor or NumVehiculo), copies
    ''' nickname, name, formatted amount and department into the labels, and brings the report panel
    ''' back.
    ''' </summary>
    Private Sub DatosCondVehi_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosCondVehi.ItemCommand

        ' This is a string comparison against "0": for example "12" compares greater, so the row
        ' is accepted, while "0" itself is not.
        If e.Item.Cells(0).Text > "0" Then
            CNumCondVehi.Text = e.Item.Cells(0).Text
            PanelCondVehi.Visible = False
            PanelDatosCondVehi.Visible = True
            PanelTipoReporte.Visible = True
            LSobreNombre.Text = e.Item.Cells(2).Text
            LNombre.Text = e.Item.Cells(3).Text
            LDisponible.Text = e.Item.Cells(4).Text
            LDepartamento.Text = e.Item.Cells(5).Text

        End If

    End Sub

    ''' <summary>
    ''' The grid does not keep its data across postbacks, so changing page requires a full rebind
    ''' with the remembered list kind.
    ''' </summary>
    Private Sub DatosCondVehi_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosCondVehi.PageIndexChanged
        DatosCondVehi.CurrentPageIndex = e.NewPageIndex
        DoDataBind(CondVehi.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the three date-time strings, may move the company's last-cut date forward to the
    ''' end date, then builds a report query string for the selected type and writes a script that
    ''' opens it in a pop-up window.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim AgrupaPorDepto As String
        Dim ParametrosDetallado As String
        Dim ParametrosFechas As String
        Dim FechaInicial As String
        Dim FechaFinal As String
        Dim FechaHasta As String
        Dim url As String
        Dim i As Integer
        Dim ConexionRA As String
        Dim SQlstr As String
        Dim Parametro As String
        Dim Parametros As String = "scrollbars=yes,resizable=no,width=1023,height=690,left=0,top=0"
        Dim Comando As SqlCommand
        Dim Conexion As SqlConnection
        Dim ParametrosSoloConductores As String
        Dim ParametrosSoloVehiculos As String

        ' This reverses the four-digit hour format from Page_Load: "1435" becomes "14:35". A
        ' three-digit value such as "935" takes one leading digit and becomes "9:35".
        If Len(CHoraInicial.Text) = 4 Then
            FechaInicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2)
        Else
            FechaInicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 1) & ":" & Right(CHoraInicial.Text, 2)
        End If
        If Len(CHoraFinal.Text) = 4 Then
            FechaFinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)
        Else
            FechaFinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 1) & ":" & Right(CHoraFinal.Text, 2)
        End If
        If Len(CHoraHasta.Text) = 4 Then
            FechaHasta = CFechaHasta.Value & " " & Left(CHoraHasta.Text, 2) & ":" & Right(CHoraHasta.Text, 2)
        Else
            FechaHasta = CFechaHasta.Value & " " & Left(CHoraHasta.Text, 1) & ":" & Right(CHoraHasta.Text, 2)
        End If

        'Actualizar Fecha de Ultimo Corte
        If CDate(CFechaUltCorte.Value) < CDate(FechaFinal) Then
            ' This branch is reached only when the chosen end date is later than the stored last
            ' cut, so the cut never moves backwards.
            Comando = New SqlCommand
            ConexionRA = Application("Conexion")
            Try
                Conexion = New SqlConnection(ConexionRA)
                Conexion.Open()
                Comando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & SQlstr)
            End Try
            Try
                ' FechaFinal is passed as text, and SET DATEFORMAT dmy makes SQL Server read it as
                ' day-month-year within this batch.
                SQlstr = "Set DateFormat dmy Update TEmpresas Set FechaUltCorte = @FechaFinal Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = SQlstr
                Comando.Parameters.AddWithValue("@FechaFinal", FechaFinal)
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Comando.ExecuteNonQuery()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & SQlstr)
            Finally
                Conexion.Close()
            End Try
        End If

        ' Each checkbox becomes the literal "1" or "0" for the query string.
        If ChkDetallado.Checked = True Then
            ParametrosDetallado = "1"
        Else
            ParametrosDetallado = "0"
        End If

        If ChkSoloConductores.Checked = True Then
            ParametrosSoloConductores = "1"
        Else
            ParametrosSoloConductores = "0"
        End If

        If ChkSoloVehiculos.Checked = True Then
            ParametrosSoloVehiculos = "1"
        Else
            ParametrosSoloVehiculos = "0"
        End If

        If ChkAgrupadoDepto.Checked = True Then
            AgrupaPorDepto = "1"
        Else
            AgrupaPorDepto = "0"
        End If

        ' Joins the values of the selected text movement types with commas; for selected values 1
        ' and 3 the result is "1,3".
        For i = 0 To ChkTexto.Items.Count - 1
            If ChkTexto.Items(i).Selected Then
                If Parametro <> "" Then Parametro = Parametro & ","
                Parametro = Parametro & ChkTexto.Items(i).Value
            End If
        Next

        'Ruta URL
        url = "/centro/reportes/repempresas/reporte_empresa.aspx?"

        ' As in TipoReporte_SelectedIndexChanged, the string Value is compared numerically, and
        ' each report type appends only the parameters it uses.
        Select Case TipoReporte.SelectedItem.Value
            Case 0 '"Movimientos de la Cuenta Global"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&TipoMov=" & CTipoMov.SelectedItem.Value.ToString
            Case 1 '"Saldo de Conductores y Vehiculos"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&TipoMov=" & CTipoMov.SelectedItem.Value.ToString & "&Detallado=" & ParametrosDetallado
            Case 2 '"Consumos Realizados por Conductores"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado & "&SoloConductores=" & ParametrosSoloConductores
            Case 3 '"Consumos Realizados por Vehiculos"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado & "&SoloVehiculos=" & ParametrosSoloVehiculos & "&AgrupadoPorDepto=" & AgrupaPorDepto.ToString
            Case 11 '"Consumos Realizados por Centro"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal
            Case 4 '"Cargas a Conductores"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado
            Case 5 '"Cargas a Vehiculos"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado
            Case 6 '"Consumos de un Conductor"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado & "&NumConductor=" & CNumCondVehi.Text
            Case 7 '"Consumos de un Vehiculo"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado & "&NumVehiculo=" & CNumCondVehi.Text
            Case 12 '"Cargas a un Vehiculo"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&NumVehiculo=" & CNumCondVehi.Text
            Case 8 '"Facturado vs Cobrado"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&Detallado=" & ParametrosDetallado & "&Agrupado=" & CAgrupado.SelectedItem.Value.ToString
            Case 9 '"Relacion de Creditos"
                url = url & "FechaHasta=" & FechaHasta
            Case 10 '"Reporte de Texto"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal & "&NumFormato=" & CNumFormato.SelectedItem.Value & "&TipoMovTexto=" & Parametro & "&FiltradoPor=" & CFiltradoPor.SelectedItem.Text
                ' An empty feature string makes window.open use the browser's default window
                ' instead of the fixed size.
                Parametros = ""
            Case 13 '"Reporte de Relaciones"
                url = url & "FechaInicial=" & FechaInicial & "&FechaFinal=" & FechaFinal
                ' Appends to the default feature string, which already has a scrollbars entry.
                Parametros = Parametros & ",scrollbars=yes"
            Case -1 'Reporte no valido por el tipo
                Mensaje.alert("Reporte No Valido porque no tiene Conductores o Vehiculos")
                TipoReporte.SelectedIndex = 0
                PanelTipoMov.Visible = True
                PanelDetallado.Visible = False
                ' The invalid option exits before any URL or script is written.
                Exit Sub
        End Select

        ' Centre, company and report type are appended after every valid branch, so
        ' reporte_empresa.aspx always receives them.
        url = url & "&NumCentro=" & CNumCentro.Text
        url = url & "&NumEmpresa=" & CNumEmpresa.Text
        url = url & "&TipoReporte=" & TipoReporte.SelectedItem.Value.ToString
        ' Both strings are escaped for use inside single-quoted JavaScript literals. Reusing the
        ' window name ReporteEmpresa loads each new report into the same pop-up.
        Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(url) & "','ReporteEmpresa','" & System.Web.HttpUtility.JavaScriptStringEncode(Parametros) & "');</script>")
    End Sub

    ''' <summary>
    ''' Puts the identifier read with mode 2 into the search box, then searches the current list
    ''' from its first page.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        DatosCondVehi.CurrentPageIndex = 0
        DoDataBind(CondVehi.Text)
    End Sub

    ''' <summary>
    ''' A new search starts on page one, since the old page index may be past the end of the
    ''' filtered result.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        DatosCondVehi.CurrentPageIndex = 0
        DoDataBind(CondVehi.Text)
    End Sub

    ''' <summary>
    ''' Reopens the picker for the current report type. Types 7 and 12 share the vehicle list, and
    ''' any other type only hides the selected-item panel.
    ''' </summary>
    Private Sub BtnCambiarCondVehi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarCondVehi.Click
        PanelDatosCondVehi.Visible = False

        Select Case TipoReporte.SelectedItem.Value
            Case 6 '"Consumos de un Conductor"
                PanelCondVehi.Visible = True
                CondVehi.Text = "Cond"
                BtnCambiarCondVehi.Text = "Cambiar Conductor"
                CBusqueda2.Text = ""
                DatosCondVehi.CurrentPageIndex = 0
                DoDataBind("Cond")
                PanelTipoReporte.Visible = False
                LDatosCondVehi.Text = "Datos del Conductor"
            Case 7, 12 '"Consumos o Cargas de un Vehiculo"
                PanelCondVehi.Visible = True
                CondVehi.Text = "Vehi"
                BtnCambiarCondVehi.Text = "Cambiar Vehiculo"
                CBusqueda2.Text = ""
                DatosCondVehi.CurrentPageIndex = 0
                DoDataBind("Vehi")
                PanelTipoReporte.Visible = False
                LDatosCondVehi.Text = "Datos del Vehiculo"
        End Select
    End Sub

End Class
