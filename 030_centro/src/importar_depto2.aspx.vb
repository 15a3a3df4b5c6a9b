Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports System.IO

Partial Class importar_depto2
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs at Init, before Page_Load, and only forwards to the empty designer hook above, so
    ''' nothing on the page is set up here.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, first view and postbacks alike, so the identity refresh and the
    ''' privilege check below run before any button handler. Each Response.Redirect here ends the
    ''' response, and the click handlers then do not run.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Try
            ' The session key CadenaLID is rebuilt from the caller's REMOTE_ADDR on each request.
            ' After that, idenvalidar is refreshed from Application("Conexion"), the session ID,
            ' the previous idenvalidar and the idenvalidar2 request value.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' Copying idenvalidar into the page control puts it in the form, so the next postback
            ' carries the current value. Any exception from these three steps sends the user to
            ' the error page with code 1100 and the error text.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim p As New ClassSelvoto
        ' Permiso is asked about privilege 95 for the refreshed idenvalidar, and its result picks
        ' a branch below. A value outside 0, -1, 1 and 2 matches no case, so the page goes on
        ' without a redirect and LUsuario stays unset.
        Select Case p.Permiso(Application("Conexion"), Session("idenvalidar"), 95)
            Case Is = 0 'error de conexion con la BD
                ' Result 0: the error page receives the database and server names held in
                ' Application state as its ref text, together with Err.Description.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case Is = -1 'el usuario no tiene permitido este privilegio
                ' Result -1: the three messages are left in session for selvoto.aspx, which is
                ' reached with mensaje=1.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Importar Empresa"
                Session("mensaje3") = "Opcion: Transferir Departamentos"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case Is = 1 'el usuario si tiene el privilegio
                ' Result 1 is the permitted case; the nickname read from the same ClassSelvoto
                ' instance after Permiso is shown in LUsuario.
                LUsuario.Text = p.SobreNombre
            Case Is = 2 'el usuario esta suspendido
                ' Result 2 uses the same session-message mechanism as -1, with the suspension text
                ' instead.
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        If Me.Page.IsPostBack = False Then

        End If
    End Sub

    ''' <summary>
    ''' First wizard step. It saves the upload under /centro/temporales and parses three sections:
    ''' the company header as KEY:value lines, then driver rows and vehicle rows, each with 18
    ''' comma-separated fields. It binds both grids, switches panels, flags an existing company with
    ''' the same RazonSocial, Siglas or RFC, and maps state, company type and operating state to
    ''' numbers in CEstado, CTipoEmpresa and CEstadoOper. BtnFinalizar_Click reads these labels and
    ''' grid rows on the next postback.
    ''' </summary>
    Private Sub BtnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiguiente.Click
        Dim Lineas, datos As Array
        Dim leer As String
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim sql As String
        Dim dr As SqlDataReader
        ' One DataTable serves both the driver and the vehicle sections: it is bound, cleared and
        ' refilled, so its columns are defined only once.
        Dim t As New DataTable
        Dim fila As DataRow
        Dim visual As DataView
        Dim duplicado As Boolean
        Dim ConexionLocal As String
        ' CIdentificadores starts at "0" and gets ",<first field>" for every driver and vehicle
        ' row, so rows with identifiers A1 and B2 leave "0,A1,B2".
        CIdentificadores.Text = "0"

        Try
            ' Path.GetFileName drops any folder part the browser sends with the name, so the file
            ' is written directly into /centro/temporales. The same path expression is rebuilt
            ' below to open and later delete the file, and a save failure goes to the error page
            ' with code 1104.
            Dim strRutaFisica As String = Server.MapPath("/centro/temporales") & "\" & Path.GetFileName(Archivo.PostedFile.FileName)
            Archivo.PostedFile.SaveAs(strRutaFisica)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1104&error=" + Err.Description)
        End Try

        Dim registro As StreamReader = File.OpenText(Server.MapPath("/centro/temporales") & "\" & Path.GetFileName(Archivo.PostedFile.FileName))
        ' The read position is set to the start of the underlying stream before the first
        ' ReadLine.
        registro.BaseStream.Seek(0, SeekOrigin.Begin)

        ' With an empty file nothing is parsed or bound, but the panel switch and the database
        ' checks after this block still run.
        If registro.Peek > -1 Then
            ' Header section: reads until a line equals "Conductores" exactly or the file ends.
            ' leer starts as Nothing, which VB compares equal to "", so the first test passes.
            While registro.Peek > -1 And leer <> "Conductores"
                leer = registro.ReadLine
                ' Split keeps only the text between the first and second colon in datos(1), so
                ' "DIRECCION:Calle 1:Int 2" gives "Calle 1". A line that is just one of the keys
                ' with no colon has no datos(1) and raises an index error.
                datos = Split(leer, ":")
                If leer <> "Conductores" Then
                    ' Keys must equal one of the names below; any other key, and blank lines, fall
                    ' through the Select with no effect. Each value is HTML-encoded before it goes
                    ' into its label, and every later read of these labels decodes it again with
                    ' HtmlDecode.
                    Select Case datos(0)
                        Case Is = "RAZONSOCIAL"
                            LRazonSocial.Text = Server.HtmlEncode(datos(1))
                        Case Is = "SIGLAS"
                            LSiglas.Text = Server.HtmlEncode(datos(1))
                        Case Is = "DIRECCION"
                            LDireccion.Text = Server.HtmlEncode(datos(1))
                        Case Is = "CIUDAD"
                            LCiudad.Text = Server.HtmlEncode(datos(1))
                        Case Is = "COLONIA"
                            LColonia.Text = Server.HtmlEncode(datos(1))
                        Case Is = "CODIGOPOSTAL"
                            LCodigoPostal.Text = Server.HtmlEncode(datos(1))
                        Case Is = "RFC"
                            LRFC.Text = Server.HtmlEncode(datos(1))
                        Case Is = "CURP"
                            LCURP.Text = Server.HtmlEncode(datos(1))
                        Case Is = "TELEFONO"
                            LTelefono.Text = Server.HtmlEncode(datos(1))
                        Case Is = "FAX"
                            LFax.Text = Server.HtmlEncode(datos(1))
                        Case Is = "CODACCESOREM"
                            LCodAccesoRem.Text = Server.HtmlEncode(datos(1))
                        Case Is = "CREDITOMAXIMO"
                            LCreditoMaximo.Text = Server.HtmlEncode(datos(1))
                        Case Is = "NUMEROCUENTA"
                            LNumeroCuenta.Text = Server.HtmlEncode(datos(1))
                        Case Is = "DIASCREDITOFACT"
                            LDiasCreditoFact.Text = Server.HtmlEncode(datos(1))
                        Case Is = "NUMFACTVENCIDAS"
                            LNumFactVencidas.Text = Server.HtmlEncode(datos(1))
                        Case Is = "ESTADO"
                            LEstado.Text = Server.HtmlEncode(datos(1))
                        Case Is = "TIPOEMPRESA"
                            LTipoEmpresa.Text = Server.HtmlEncode(datos(1))
                        Case Is = "ESTADOOPER"
                            LEstadoOper.Text = Server.HtmlEncode(datos(1))
                    End Select
                End If

            End While
            ' Eighteen string columns in file order, shared by drivers and vehicles.
            ' BtnFinalizar_Click reads the grid cells by position, not by these names. For
            ' drivers, cell 3 goes to SobreNombre and cell 4 to Nombre; for vehicles, cell 3 goes
            ' to Placas and cell 4 to Descripcion. Cell 17 always holds the '#'-separated product
            ' list.
            t.Columns.Add(New DataColumn("Identificador", GetType(System.String)))
            t.Columns.Add(New DataColumn("Firma", GetType(System.String)))
            t.Columns.Add(New DataColumn("Departamento", GetType(System.String)))
            t.Columns.Add(New DataColumn("Nombre", GetType(System.String)))
            t.Columns.Add(New DataColumn("SobreNombre", GetType(System.String)))
            t.Columns.Add(New DataColumn("CargaMax", GetType(System.String)))
            t.Columns.Add(New DataColumn("CreditoMax", GetType(System.String)))
            t.Columns.Add(New DataColumn("EstadoOper", GetType(System.String)))
            t.Columns.Add(New DataColumn("CargaMaxPeriodo", GetType(System.String)))
            t.Columns.Add(New DataColumn("TipoPeriodo", GetType(System.String)))
            t.Columns.Add(New DataColumn("SecDespacho", GetType(System.String)))
            t.Columns.Add(New DataColumn("FechaCaducidad", GetType(System.String)))
            t.Columns.Add(New DataColumn("UnidadDeSaldo", GetType(System.String)))
            t.Columns.Add(New DataColumn("TipoSaldo", GetType(System.String)))
            t.Columns.Add(New DataColumn("DiasAut", GetType(System.String)))
            t.Columns.Add(New DataColumn("DiasAutSem", GetType(System.String)))
            t.Columns.Add(New DataColumn("HorasAut", GetType(System.String)))
            t.Columns.Add(New DataColumn("ProductosAutorizados", GetType(System.String)))


            ' Driver section: reads until a line equals "Vehiculos" or the file ends. The marker
            ' line itself adds no row, and a repeated "Conductores" line is skipped by the test
            ' inside.
            While registro.Peek > -1 And leer <> "Vehiculos"
                leer = registro.ReadLine
                If leer <> "Vehiculos" Then
                    Try
                        ' Lines of one character or fewer are skipped. A line with fewer than 18
                        ' comma-separated fields raises an index error, and the Catch sends the
                        ' request to the error page with that line in the sql parameter. Fields
                        ' after the 18th are ignored, and a comma inside a value splits it and
                        ' shifts every later field.
                        If Len(leer) > 1 And leer <> "Conductores" Then
                            Lineas = Split(leer, ",")
                            fila = t.NewRow()
                            ' Each field is HTML-encoded as it enters the table, while the copy
                            ' appended to CIdentificadores keeps the raw text.
                            fila(0) = Server.HtmlEncode(Lineas(0))
                            CIdentificadores.Text = CIdentificadores.Text & "," & Lineas(0).ToString
                            fila(1) = Server.HtmlEncode(Lineas(1))
                            fila(2) = Server.HtmlEncode(Lineas(2))
                            fila(3) = Server.HtmlEncode(Lineas(3))
                            fila(4) = Server.HtmlEncode(Lineas(4))
                            fila(5) = Server.HtmlEncode(Lineas(5))
                            fila(6) = Server.HtmlEncode(Lineas(6))
                            fila(7) = Server.HtmlEncode(Lineas(7))
                            fila(8) = Server.HtmlEncode(Lineas(8))
                            fila(9) = Server.HtmlEncode(Lineas(9))
                            fila(10) = Server.HtmlEncode(Lineas(10))
                            fila(11) = Server.HtmlEncode(Lineas(11))
                            fila(12) = Server.HtmlEncode(Lineas(12))
                            fila(13) = Server.HtmlEncode(Lineas(13))
                            fila(14) = Server.HtmlEncode(Lineas(14))
                            fila(15) = Server.HtmlEncode(Lineas(15))
                            fila(16) = Server.HtmlEncode(Lineas(16))
                            fila(17) = Server.HtmlEncode(Lineas(17))
                            t.Rows.Add(fila)
                        End If
                    Catch
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + leer)
                    End Try
                End If

            End While
            ' DataBind builds the driver grid's items from the table at this point, which is why
            ' t.Clear() can empty the rows right after; the columns stay for the vehicle section.
            visual = New DataView(t)
            DatosConductor.DataSource = visual
            DatosConductor.DataBind()
            t.Clear()
            ' Vehicle section: every remaining non-empty line up to end of file becomes a row.
            ' This loop has no Try and no length test beyond the empty string. A line with fewer
            ' than 18 fields therefore raises its index error out of this handler, instead of the
            ' error-page redirect used for drivers.
            While registro.Peek > -1
                leer = registro.ReadLine
                If leer <> "" Then
                    Lineas = Split(leer, ",")
                    fila = t.NewRow()
                    fila(0) = Server.HtmlEncode(Lineas(0))
                    CIdentificadores.Text = CIdentificadores.Text & "," & Lineas(0).ToString
                    fila(1) = Server.HtmlEncode(Lineas(1))
                    fila(2) = Server.HtmlEncode(Lineas(2))
                    fila(3) = Server.HtmlEncode(Lineas(3))
                    fila(4) = Server.HtmlEncode(Lineas(4))
                    fila(5) = Server.HtmlEncode(Lineas(5))
                    fila(6) = Server.HtmlEncode(Lineas(6))
                    fila(7) = Server.HtmlEncode(Lineas(7))
                    fila(8) = Server.HtmlEncode(Lineas(8))
                    fila(9) = Server.HtmlEncode(Lineas(9))
                    fila(10) = Server.HtmlEncode(Lineas(10))
                    fila(11) = Server.HtmlEncode(Lineas(11))
                    fila(12) = Server.HtmlEncode(Lineas(12))
                    fila(13) = Server.HtmlEncode(Lineas(13))
                    fila(14) = Server.HtmlEncode(Lineas(14))
                    fila(15) = Server.HtmlEncode(Lineas(15))
                    fila(16) = Server.HtmlEncode(Lineas(16))
                    fila(17) = Server.HtmlEncode(Lineas(17))
                    t.Rows.Add(fila)
                End If
            End While
            ' The reader is closed first because the file cannot be deleted while it is still
            ' open; the upload is needed only for parsing.
            registro.Close()
            File.Delete(Server.MapPath("/centro/temporales") & "\" & Path.GetFileName(Archivo.PostedFile.FileName))
            visual = New DataView(t)
            DatosVehiculo.DataSource = visual
            DatosVehiculo.DataBind()
        End If

        ' The counts are the number of items the grids hold after binding, and they are shown on
        ' the identifier panel.
        LConductores.Text = DatosConductor.Items.Count
        LVehiculos.Text = DatosVehiculo.Items.Count

        ' Second wizard step: the upload panel is hidden and Atrás and Finalizar appear.
        ' PanelError starts hidden and LDuplicado empty, so only the duplicate checks below can
        ' show an error.
        PanelArchivo.Visible = False
        PanelIdentificadores.Visible = True
        PanelError.Visible = False
        BtnSiguiente.Visible = False
        BtnAtras.Visible = True
        BtnFinalizar.Visible = True
        LDuplicado.Text = ""

        'obtener la conexion
        cmd = New SqlCommand
        ' This connection runs only lookups and opens no transaction; BtnFinalizar_Click opens its
        ' own connection with a transaction.
        ConexionLocal = Application("Conexion")
        duplicado = False
        Try
            conn = New SqlConnection(ConexionLocal)
            conn.Open()
            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' One row of three scalar subqueries: each column is the NumEmpresa of the company
            ' whose field matches, or NULL when none matches. If a subquery matches more than one
            ' company, SQL Server raises an error and the Catch below redirects to the error page
            ' with the statement.
            sql = "Select RazonSocial=(Select NumEmpresa From TEmpresas Where RazonSocial=@RazonSocial), Siglas=(Select NumEmpresa From TEmpresas Where Siglas=@Siglas)," & _
            "RFC=(Select NumEmpresa From TEmpresas Where RFC=@RFC) "
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' The labels hold HTML-encoded text, so each value is decoded back to the file's text
            ' and trimmed before comparing.
            cmd.Parameters.AddWithValue("@RazonSocial", Server.HtmlDecode(LRazonSocial.Text).Trim)
            cmd.Parameters.AddWithValue("@Siglas", Server.HtmlDecode(LSiglas.Text).Trim)
            cmd.Parameters.AddWithValue("@RFC", Server.HtmlDecode(LRFC.Text).Trim)
            dr = cmd.ExecuteReader()
            ' The query has no FROM, so it returns exactly one row and this Read has a row to
            ' read.
            dr.Read()
            ' IsNumeric is False for DBNull, so only a matching company raises the flag. Each
            ' collision paints its label red and sets Enabled to False; FuncionRealizar uses that
            ' Enabled state to know which fields to change.
            If IsNumeric(dr("RazonSocial")) Then
                LDuplicado.Text = LDuplicado.Text & "Razon Social ya Existe<br>"
                PanelError.Visible = True
                ' Finalizar stays disabled until FuncionRealizar handles option 1 or 2.
                BtnFinalizar.Enabled = False
                LRazonSocial.ForeColor = Drawing.Color.Red
                LRazonSocial.Enabled = False
                ' CNumEmpresa keeps the last match in the order RazonSocial, Siglas, RFC, so when
                ' RFC and Siglas point to different companies the RFC one wins. BtnFinalizar_Click
                ' uses this number when no new company is inserted.
                CNumEmpresa.Text = dr("RazonSocial")
                duplicado = True
            End If
            If IsNumeric(dr("Siglas")) Then
                LDuplicado.Text = LDuplicado.Text & "Siglas ya Existe<br>"
                PanelError.Visible = True
                BtnFinalizar.Enabled = False
                LSiglas.ForeColor = Drawing.Color.Red
                LSiglas.Enabled = False
                CNumEmpresa.Text = dr("Siglas")
                duplicado = True
            End If
            If IsNumeric(dr("RFC")) Then
                LDuplicado.Text = LDuplicado.Text & "RFC ya Existe"
                PanelError.Visible = True
                BtnFinalizar.Enabled = False
                LRFC.ForeColor = Drawing.Color.Red
                LRFC.Enabled = False
                CNumEmpresa.Text = dr("RFC")
                duplicado = True
            End If
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        'Transformar el Estado Proporcionado como String a Numero de Estado
        Try
            ' The file's state text is wrapped in % wildcards, so "Norte" matches any description
            ' containing it, and an empty text becomes '%%' and matches every row. top 1 takes
            ' whichever matching row the server returns first. With no match, Read returns False,
            ' reading dr("Estado") throws, and the Catch stores "1".
            sql = "Select top 1 Estado From TEstados Where Descripcion like '%' + @Descripcion + '%'"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Descripcion", Server.HtmlDecode(LEstado.Text))
            dr = cmd.ExecuteReader()
            dr.Read()
            CEstado.Text = dr("Estado")
            dr.Close()
        Catch
            ' Closing the reader in the Catch lets the same connection run the next command,
            ' because a SqlConnection without MARS allows only one open reader at a time.
            dr.Close()
            CEstado.Text = "1"
        End Try

        'Transformar el Tipo de Empresa Proporcionado como String a Numero de Tipo de Empresa
        Try
            ' Same partial-match lookup for the company type; when nothing matches, CTipoEmpresa
            ' falls back to "1".
            sql = "Select top 1 TipoEmpresa From TTipoEmpresa Where Descripcion like '%' + @Descripcion + '%'"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Descripcion", Server.HtmlDecode(LTipoEmpresa.Text))
            dr = cmd.ExecuteReader()
            dr.Read()
            CTipoEmpresa.Text = dr("TipoEmpresa")
            dr.Close()
        Catch
            dr.Close()
            CTipoEmpresa.Text = "1"
        End Try

        'Transformar el Estado Proporcionado como String a Numero de Estado de Operacion
        Try
            ' Same partial-match lookup for the operating state, stored in CEstadoOper with the
            ' same fallback of "1".
            sql = "Select top 1 EstadoOperEmpresas From TTEstadoOperEmpresas Where Descripcion like '%' + @Descripcion + '%'"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Descripcion", Server.HtmlDecode(LEstadoOper.Text))
            dr = cmd.ExecuteReader()
            dr.Read()
            CEstadoOper.Text = dr("EstadoOperEmpresas")
            dr.Close()
        Catch
            dr.Close()
            CEstadoOper.Text = "1"
        End Try

        conn.Close()

        ' Any collision runs FuncionRealizar at once. It reads RadioAccionRealizar.SelectedItem,
        ' so an option must already be selected when this point is reached.
        If duplicado = True Then
            FuncionRealizar()
        End If

    End Sub

    Protected Sub VerificarIdentificadores()


    End Sub

    ''' <summary>
    ''' Grid cells carry the HTML-encoded text put in the table, so every cell is decoded before it
    ''' is used as a SQL parameter; a cell holding "A&amp;amp;B" yields "A&amp;B".
    ''' </summary>
    Private Function TextoCelda(ByVal celda As System.Web.UI.WebControls.TableCell) As String
        Return Server.HtmlDecode(celda.Text)
    End Function

    ''' <summary>
    ''' Resets the panels and result lists, then redirects to importar_depto2.aspx under
    ''' /centro/jalvero/operacion/importardepto. Redirect ends the response, so the wizard restarts
    ''' from a fresh request.
    ''' </summary>
    Private Sub BtnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAtras.Click
        PanelArchivo.Visible = True
        PanelIdentificadores.Visible = False
        PanelResultados.Visible = False
        BtnSiguiente.Visible = True
        BtnAtras.Visible = False
        BtnFinalizar.Visible = False
        CResultadosIden.Items.Clear()
        CResultadosCond.Items.Clear()
        CResultadosVehi.Items.Clear()
        Response.Redirect("/centro/jalvero/operacion/importardepto/importar_depto2.aspx")
    End Sub

    ''' <summary>
    ''' Final step, run in one transaction. It may insert the company, then handles each driver row
    ''' and each vehicle row: find or create its department, insert its identifier, insert the
    ''' driver or vehicle, link the identifier and store the authorized products. Company and
    ''' department errors roll back and redirect. Other per-row errors are recorded in
    ''' CResultadosIden, CResultadosCond or CResultadosVehi and the loop continues, with one commit
    ''' after both loops.
    ''' </summary>
    Private Sub BtnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinalizar.Click
        Dim conn As SqlConnection
        Dim cmd As New SqlCommand
        Dim sql As String
        Dim ConexionLocal As String
        Dim LId, i, j, TotalRegistros, ContDepto As Integer
        Dim dr As SqlDataReader
        Dim Aprobar, TodoCorrecto As Boolean
        Dim tran As SqlTransaction
        Dim Resultado As Array

        'obtener la conexion
        ConexionLocal = Application("Conexion")
        ContDepto = 0
        TodoCorrecto = True

        Try
            conn = New SqlConnection(ConexionLocal)
            conn.Open()
            ' Every command below goes through this transaction via cmd.Transaction; SqlClient
            ' rejects a command on this connection that lacks it while the transaction is open.
            ' Connection failures go to the error page with code 0.
            tran = conn.BeginTransaction
            cmd.Connection = conn
            cmd.Transaction = tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try


        ' With no option selected, or with value "1", a new company row is inserted. Any other
        ' value skips the insert, and departments, drivers and vehicles go to the company number
        ' already in CNumEmpresa from BtnSiguiente_Click.
        If RadioAccionRealizar.SelectedIndex = -1 Then
            Aprobar = True
        Else
            If RadioAccionRealizar.SelectedItem.Value = "1" Then
                Aprobar = True
            Else
                Aprobar = False
            End If
        End If

        If Aprobar = True Then
            Try
                ' Set DateFormat dmy makes the server read date strings as day, month, year on
                ' this connection. Saldo and SaldoEnProceso start at 0, and DiasDeCorteSem,
                ' DiasAutSem and HorasAut get the fixed literals as written for every imported
                ' company.
                sql = "Set DateFormat dmy " & _
                "Insert Into TEmpresas (RazonSocial,Siglas,Direccion,Colonia,Estado,Ciudad,CodigoPostal,Telefono,Fax,RFC,DiasDeCorteSem,CreditoMaximo," & _
                "TipoEmpresa,EstadoOper,Saldo,SaldoEnProceso,CodAccesoRem,DiasAutSem, HorasAut,DiasCreditoFact,CURP, NumFactVencidas, NumeroCuenta)" & _
                "Values(@RazonSocial,@Siglas,@Direccion,@Colonia,@Estado,@Ciudad," & _
                "@CodigoPostal,@Telefono,@Fax,@RFC, '0000100',@CreditoMaximo,@TipoEmpresa,@EstadoOper,0,0,@CodAccesoRem, '1111111', '111111111111111111111111', @DiasCreditoFact,@CURP, @NumFactVencidas, @NumeroCuenta)"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@RazonSocial", Server.HtmlDecode(LRazonSocial.Text))
                cmd.Parameters.AddWithValue("@Siglas", Server.HtmlDecode(LSiglas.Text))
                cmd.Parameters.AddWithValue("@Direccion", Server.HtmlDecode(LDireccion.Text))
                cmd.Parameters.AddWithValue("@Colonia", Server.HtmlDecode(LColonia.Text))
                ' CEstado, CTipoEmpresa and CEstadoOper are passed without HtmlDecode because they
                ' hold lookup results or the fallback "1", never encoded file text.
                cmd.Parameters.AddWithValue("@Estado", CEstado.Text)
                cmd.Parameters.AddWithValue("@Ciudad", Server.HtmlDecode(LCiudad.Text))
                cmd.Parameters.AddWithValue("@CodigoPostal", Server.HtmlDecode(LCodigoPostal.Text))
                cmd.Parameters.AddWithValue("@Telefono", Server.HtmlDecode(LTelefono.Text))
                cmd.Parameters.AddWithValue("@Fax", Server.HtmlDecode(LFax.Text) & " ")
                cmd.Parameters.AddWithValue("@RFC", Server.HtmlDecode(LRFC.Text))
                cmd.Parameters.AddWithValue("@CreditoMaximo", Server.HtmlDecode(LCreditoMaximo.Text))
                cmd.Parameters.AddWithValue("@TipoEmpresa", CTipoEmpresa.Text)
                cmd.Parameters.AddWithValue("@EstadoOper", CEstadoOper.Text)
                cmd.Parameters.AddWithValue("@CodAccesoRem", Server.HtmlDecode(LCodAccesoRem.Text))
                cmd.Parameters.AddWithValue("@DiasCreditoFact", Server.HtmlDecode(LDiasCreditoFact.Text))
                cmd.Parameters.AddWithValue("@CURP", Server.HtmlDecode(LCURP.Text))
                cmd.Parameters.AddWithValue("@NumFactVencidas", Server.HtmlDecode(LNumFactVencidas.Text))
                cmd.Parameters.AddWithValue("@NumeroCuenta", Server.HtmlDecode(LNumeroCuenta.Text))
                cmd.ExecuteNonQuery()
            Catch
                ' The rollback discards everything done so far in this transaction before the
                ' error page gets code 101.
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=101&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
            End Try

            'Obtener el NumEmpresa de recien Insertado
            Try
                ' @@IDENTITY is the last identity value generated on this connection in any scope,
                ' here the new company's NumEmpresa. CNumEmpresa then carries it into every
                ' department, driver and vehicle insert below.
                cmd.CommandText = "Select @@IDENTITY as ident"
                dr = cmd.ExecuteReader
                dr.Read()
                CNumEmpresa.Text = dr("ident")
                dr.Close()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=1001&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sql))
            End Try
        End If

        ' Driver rows: a department lookup or insert error rolls back and redirects. Identifier,
        ' driver, link and product errors only add a message or are skipped, and the loop goes on.
        For k As Integer = 0 To DatosConductor.Items.Count - 1
            'Verificar si el Departamento Existe para obtener o insertar
            Try
                ' Find-or-create department: when no row matches, dr("NumDepto") throws and the
                ' inner Catch inserts the department and reads its number from @@IDENTITY into j.
                ' Two rows with the same department name share one j, because the first insert is
                ' visible to later lookups in the same transaction.
                sql = "Select Top 1 NumDepto From TDeptos Where NumEmpresa = @NumEmpresa and Descripcion = @Descripcion"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                cmd.Parameters.AddWithValue("@Descripcion", TextoCelda(DatosConductor.Items(k).Cells(2)))
                dr = cmd.ExecuteReader()
                dr.Read()
                Try
                    j = CInt(dr("NumDepto"))
                    dr.Close()
                Catch
                    dr.Close()
                    Try
                        sql = "Insert Into TDeptos (Descripcion, NumEmpresa) Values (@Descripcion, @NumEmpresa)"
                        cmd.CommandText = sql
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Descripcion", TextoCelda(DatosConductor.Items(k).Cells(2)))
                        cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                        cmd.ExecuteNonQuery()
                    Catch
                        tran.Rollback()
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=106&ref=" + TextoCelda(DatosConductor.Items(k).Cells(2)) + "&error=" + Err.Description + "&sql=" + sql)
                    End Try
                    Try
                        cmd.CommandText = "Select @@IDENTITY as ident"
                        dr = cmd.ExecuteReader
                        dr.Read()
                        j = dr("ident")
                    Catch
                        tran.Rollback()
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description + "&sql=" + sql)
                    Finally
                        dr.Close()
                    End Try
                End Try
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Insertar los Identificadores si estos existen
            Try
                ' New identifiers start with TipoIden, TLocalizacionID and NumProp at 0. When the
                ' insert fails, as for an identifier already in the table, the message is recorded
                ' and processing continues with the lookup below.
                sql = "Insert Into TIdentificadores (Identificador, TipoIden, TLocalizacionID, NumProp, Firma) Values (@Identificador, 0, 0, 0, @Firma)"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosConductor.Items(k).Cells(0)))
                cmd.Parameters.AddWithValue("@Firma", TextoCelda(DatosConductor.Items(k).Cells(1)))
                cmd.ExecuteNonQuery()
            Catch
                CResultadosIden.Items.Add("Identificador ya Existe: " & TextoCelda(DatosConductor.Items(k).Cells(0)))
            End Try

            Try
                'obtener el NumLocalizacion recien insertado
                sql = "Select * From TIdentificadores Where TLocalizacionId in (0, 1) and Identificador = @Identificador"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosConductor.Items(k).Cells(0)))
                dr = cmd.ExecuteReader
                dr.Read()
                ' The value is not used, and sql is overwritten next; reading the field is what
                ' raises the exception when no row was found.
                sql = dr("Identificador")
                dr.Close()
                Try
                    ' j is the department found or created above. Every cell is sent as a string
                    ' parameter, and date text is read day-month-year under the DateFormat set
                    ' earlier on this connection.
                    sql = "Set DateFormat dmy " & _
                    "Insert Into TConductores (Identificador, NumEmpresa, NumDepto, SobreNombre, Nombre, CargaMax, CreditoMax, EstadoOper, CargaMaxPeriodo, TipoPeriodo, SecDespacho, FechaCaducidad, UnidadDeSaldo, TipoSaldo, DiasAut, DiasAutSem, HorasAut) " & _
                    "Values (@Identificador, @NumEmpresa, @NumDepto, @SobreNombre, @Nombre, " & _
                    "@CargaMax, @CreditoMax, @EstadoOper, @CargaMaxPeriodo, " & _
                    "@TipoPeriodo, @SecDespacho, @FechaCaducidad, @UnidadDeSaldo, " & _
                    "@TipoSaldo, @DiasAut, @DiasAutSem, @HorasAut)"
                    cmd.CommandText = sql
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosConductor.Items(k).Cells(0)))
                    cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                    cmd.Parameters.AddWithValue("@NumDepto", j)
                    cmd.Parameters.AddWithValue("@SobreNombre", TextoCelda(DatosConductor.Items(k).Cells(3)))
                    cmd.Parameters.AddWithValue("@Nombre", TextoCelda(DatosConductor.Items(k).Cells(4)))
                    cmd.Parameters.AddWithValue("@CargaMax", TextoCelda(DatosConductor.Items(k).Cells(5)))
                    cmd.Parameters.AddWithValue("@CreditoMax", TextoCelda(DatosConductor.Items(k).Cells(6)))
                    cmd.Parameters.AddWithValue("@EstadoOper", TextoCelda(DatosConductor.Items(k).Cells(7)))
                    cmd.Parameters.AddWithValue("@CargaMaxPeriodo", TextoCelda(DatosConductor.Items(k).Cells(8)))
                    cmd.Parameters.AddWithValue("@TipoPeriodo", TextoCelda(DatosConductor.Items(k).Cells(9)))
                    cmd.Parameters.AddWithValue("@SecDespacho", TextoCelda(DatosConductor.Items(k).Cells(10)))
                    cmd.Parameters.AddWithValue("@FechaCaducidad", TextoCelda(DatosConductor.Items(k).Cells(11)))
                    cmd.Parameters.AddWithValue("@UnidadDeSaldo", TextoCelda(DatosConductor.Items(k).Cells(12)))
                    cmd.Parameters.AddWithValue("@TipoSaldo", TextoCelda(DatosConductor.Items(k).Cells(13)))
                    cmd.Parameters.AddWithValue("@DiasAut", TextoCelda(DatosConductor.Items(k).Cells(14)))
                    cmd.Parameters.AddWithValue("@DiasAutSem", TextoCelda(DatosConductor.Items(k).Cells(15)))
                    cmd.Parameters.AddWithValue("@HorasAut", TextoCelda(DatosConductor.Items(k).Cells(16)))
                    cmd.ExecuteNonQuery()
                Catch
                    ' An insert failure records the server's message, and GoTo siguiente jumps to
                    ' the end of the Try, skipping the identity read, the identifier link and the
                    ' products for this driver.
                    CResultadosCond.Items.Add("No se pudo Importar el Conductor: " & TextoCelda(DatosConductor.Items(k).Cells(3)) & ", error al tratar de Insertarlo" & Err.Description)
                    GoTo siguiente
                End Try

                Try
                    cmd.CommandText = "Select @@IDENTITY as ident"
                    dr = cmd.ExecuteReader
                    dr.Read()
                    ' i becomes the new driver's number. If this read fails, the empty Catch
                    ' leaves i at its previous value, which is 0 before the first driver.
                    i = dr("ident")
                Catch
                Finally
                    dr.Close()
                End Try

                Try
                    ' Links the identifier to the driver by setting TLocalizacionId to 5 and
                    ' NumProp to i. The identifier written as sixteen zeros is excluded, so this
                    ' statement never updates it.
                    sql = "Update TIdentificadores Set TLocalizacionId = 5 , NumProp = @NumProp Where Identificador = @Identificador and  Identificador <> '0000000000000000'"
                    cmd.CommandText = sql
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@NumProp", i)
                    cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosConductor.Items(k).Cells(0)))
                    cmd.ExecuteNonQuery()
                Catch
                    CResultadosIden.Items.Add("No se pudo Asignar el Identificador al Conductor " & TextoCelda(DatosConductor.Items(k).Cells(3)))
                End Try

                'Obtener productos autorizados si los tiene
                Resultado = Split(TextoCelda(DatosConductor.Items(k).Cells(17)), "#")
                ' Cell 17 holds product codes separated by '#': "3#7" inserts products 3 and 7 for
                ' driver i with record type 'c'. An empty cell splits into one empty string, CDec
                ' rejects it and the empty Catch skips it, so no product row is written. j is
                ' reused as the counter only after its department value has been used.
                For j = 0 To UBound(Resultado)
                    Try
                        sql = "Insert Into TProductosAut (TipoRegistro, NumRegistro, Producto) "
                        sql = sql & "Values ('c', @NumRegistro, @Producto)"
                        cmd.CommandText = sql
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@NumRegistro", i)
                        cmd.Parameters.AddWithValue("@Producto", CDec(Resultado(j)))
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                Next

' Target of the GoTo above. The Catch below takes every exception not handled inside, including
' the failed identifier lookup, and reports it as an already assigned identifier.
siguiente:
            Catch
                'No se pudo insertar el Conductor porque el Identificador ya estaba asignado anteriormente
                CResultadosCond.Items.Add("No se pudo Importar el Conductor: " & TextoCelda(DatosConductor.Items(k).Cells(4)) & ", porque el Identificador ya esta asignado")
            Finally
                dr.Close()
            End Try
        Next

        ' Vehicle rows repeat the driver sequence. Cell 3 becomes Placas and cell 4 Descripcion,
        ' the identifier is linked with TLocalizacionId 6 to the number in LId, and products are
        ' stored with record type 'v'.
        For k As Integer = 0 To DatosVehiculo.Items.Count - 1
            'Verificar si el Departamento Existe para obtener o insertar
            Try
                sql = "Select Top 1 NumDepto From TDeptos Where NumEmpresa = @NumEmpresa and Descripcion = @Descripcion"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                cmd.Parameters.AddWithValue("@Descripcion", TextoCelda(DatosVehiculo.Items(k).Cells(2)))
                dr = cmd.ExecuteReader()
                dr.Read()
                Try
                    j = CInt(dr("NumDepto"))
                    dr.Close()
                Catch
                    dr.Close()
                    Try
                        sql = "Insert Into TDeptos (Descripcion, NumEmpresa) Values (@Descripcion, @NumEmpresa)"
                        cmd.CommandText = sql
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Descripcion", TextoCelda(DatosVehiculo.Items(k).Cells(2)))
                        cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                        cmd.ExecuteNonQuery()
                    Catch
                        tran.Rollback()
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=106&ref=" + TextoCelda(DatosVehiculo.Items(k).Cells(2)) + "&error=" + Err.Description + "&sql=" + sql)
                    End Try
                    Try
                        cmd.CommandText = "Select @@IDENTITY as ident"
                        dr = cmd.ExecuteReader
                        dr.Read()
                        j = dr("ident")
                    Catch
                        tran.Rollback()
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description + "&sql=" + sql)
                    Finally
                        dr.Close()
                    End Try
                End Try
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + sql)
            End Try
            'Insertar los Identificadores si estos existen
            Try
                'Insertar el Identificador Correspondiente a cada vehiculo
                sql = "Insert Into TIdentificadores (Identificador, TipoIden, TLocalizacionID, NumProp, Firma) Values (@Identificador, 0, 0, 0, @Firma)"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosVehiculo.Items(k).Cells(0)))
                cmd.Parameters.AddWithValue("@Firma", TextoCelda(DatosVehiculo.Items(k).Cells(1)))
                cmd.ExecuteNonQuery()
            Catch
                CResultadosIden.Items.Add("Identificador ya Existe: " & TextoCelda(DatosVehiculo.Items(k).Cells(0)))
            End Try

            Try
                'obtener el NumLocalizacion recien insertado
                sql = "Select * From TIdentificadores Where TLocalizacionId in (0, 1) and Identificador=@Identificador"
                ' As for drivers, only an identifier with TLocalizacionId 0 or 1 lets the vehicle
                ' be inserted; otherwise the outer Catch reports it as already assigned.
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosVehiculo.Items(k).Cells(0)))
                dr = cmd.ExecuteReader
                dr.Read()
                sql = dr("Identificador")
                dr.Close()
                Try
                    sql = "Set DateFormat dmy " & _
                    "Insert Into TVehiculos (Identificador, NumEmpresa, NumDepto, Placas, Descripcion, CargaMax, CreditoMax, EstadoOper, CargaMaxPeriodo, TipoPeriodo, SecDespacho, FechaCaducidad, UnidadDeSaldo, TipoSaldo, DiasAut, DiasAutSem, HorasAut) " & _
                    "Values (@Identificador, @NumEmpresa, @NumDepto, @Placas, @Descripcion, @CargaMax, @CreditoMax, " & _
                    "@EstadoOper, @CargaMaxPeriodo, @TipoPeriodo, @SecDespacho, @FechaCaducidad, @UnidadDeSaldo, " & _
                    "@TipoSaldo, @DiasAut, @DiasAutSem, @HorasAut)"
                    cmd.CommandText = sql
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosVehiculo.Items(k).Cells(0)))
                    cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                    cmd.Parameters.AddWithValue("@NumDepto", j)
                    cmd.Parameters.AddWithValue("@Placas", TextoCelda(DatosVehiculo.Items(k).Cells(3)))
                    cmd.Parameters.AddWithValue("@Descripcion", TextoCelda(DatosVehiculo.Items(k).Cells(4)))
                    cmd.Parameters.AddWithValue("@CargaMax", TextoCelda(DatosVehiculo.Items(k).Cells(5)))
                    cmd.Parameters.AddWithValue("@CreditoMax", TextoCelda(DatosVehiculo.Items(k).Cells(6)))
                    cmd.Parameters.AddWithValue("@EstadoOper", TextoCelda(DatosVehiculo.Items(k).Cells(7)))
                    cmd.Parameters.AddWithValue("@CargaMaxPeriodo", TextoCelda(DatosVehiculo.Items(k).Cells(8)))
                    cmd.Parameters.AddWithValue("@TipoPeriodo", TextoCelda(DatosVehiculo.Items(k).Cells(9)))
                    cmd.Parameters.AddWithValue("@SecDespacho", TextoCelda(DatosVehiculo.Items(k).Cells(10)))
                    cmd.Parameters.AddWithValue("@FechaCaducidad", TextoCelda(DatosVehiculo.Items(k).Cells(11)))
                    cmd.Parameters.AddWithValue("@UnidadDeSaldo", TextoCelda(DatosVehiculo.Items(k).Cells(12)))
                    cmd.Parameters.AddWithValue("@TipoSaldo", TextoCelda(DatosVehiculo.Items(k).Cells(13)))
                    cmd.Parameters.AddWithValue("@DiasAut", TextoCelda(DatosVehiculo.Items(k).Cells(14)))
                    cmd.Parameters.AddWithValue("@DiasAutSem", TextoCelda(DatosVehiculo.Items(k).Cells(15)))
                    cmd.Parameters.AddWithValue("@HorasAut", TextoCelda(DatosVehiculo.Items(k).Cells(16)))
                    cmd.ExecuteNonQuery()
                Catch
                    ' The message includes the server's error text and the failing statement. GoTo
                    ' siguientevehi then skips the identity read, the link and the products for
                    ' this vehicle.
                    CResultadosVehi.Items.Add("No se pudo Importar el Vehiculo: " & TextoCelda(DatosVehiculo.Items(k).Cells(4)) & ", error al tratar de Insertarlo" & Err.Description & sql)
                    GoTo siguientevehi
                End Try

                Try
                    cmd.CommandText = "Select @@IDENTITY as ident"
                    dr = cmd.ExecuteReader
                    dr.Read()
                    ' LId becomes the new vehicle's number; a failed read leaves it at the
                    ' previous vehicle's value, or 0 before the first vehicle.
                    LId = dr("ident")
                Catch
                Finally
                    dr.Close()
                End Try

                Try
                    sql = "Update TIdentificadores Set TLocalizacionId = 6 , NumProp = @NumProp Where Identificador = @Identificador and  Identificador <> '0000000000000000'"
                    cmd.CommandText = sql
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@NumProp", LId)
                    cmd.Parameters.AddWithValue("@Identificador", TextoCelda(DatosVehiculo.Items(k).Cells(0)))
                    cmd.ExecuteNonQuery()
                Catch
                    CResultadosIden.Items.Add("No se pudo Asignar el Identificador al Vehiculo " & TextoCelda(DatosVehiculo.Items(k).Cells(4)))
                End Try

                'Obtener productos autorizados si los tiene
                Resultado = Split(TextoCelda(DatosVehiculo.Items(k).Cells(17)), "#")
                ' Same '#'-separated product list as for drivers, stored against LId with record
                ' type 'v'; values CDec cannot convert are skipped.
                For j = 0 To UBound(Resultado)
                    Try
                        sql = "Insert Into TProductosAut (TipoRegistro, NumRegistro, Producto) "
                        sql = sql & "Values ('v', @NumRegistro, @Producto)"
                        cmd.CommandText = sql
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@NumRegistro", LId)
                        cmd.Parameters.AddWithValue("@Producto", CDec(Resultado(j)))
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                Next
siguientevehi:
            Catch
                'No se pudo insertar el Vehiculo porque el Identificador ya estaba asignado anteriormente
                CResultadosVehi.Items.Add("No se pudo Importar el Vehiculo: " & TextoCelda(DatosVehiculo.Items(k).Cells(4)) & ", porque el Identificador ya esta asignado")
            Finally
                dr.Close()
            End Try
        Next
        Try
            ' A single commit covers the company, departments, identifiers, drivers, vehicles and
            ' products. The Finally closes the connection whether the commit succeeds or fails.
            tran.Commit()
        Catch
            tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1105&error=" + Err.Description + "&sql=" + sql)
        Finally
            conn.Close()
        End Try

        PanelIdentificadores.Visible = False
        PanelResultados.Visible = True

        ' The totals subtract recorded messages from row counts: 10 drivers and 5 vehicles with 2
        ' identifier messages show "13 de 15". One row can add two identifier messages (insert and
        ' link), so the figure counts messages, not rows.
        TotalRegistros = DatosConductor.Items.Count + DatosVehiculo.Items.Count

        LResultadosIden.Text = "Identificadores Importados: " & (TotalRegistros - CResultadosIden.Items.Count).ToString & " de " & TotalRegistros.ToString & " totales"
        LResultadosCond.Text = "Conductores Importados: " & (DatosConductor.Items.Count - CResultadosCond.Items.Count).ToString & " de " & DatosConductor.Items.Count.ToString
        LResultadosVehi.Text = "Vehiculos Importados: " & (DatosVehiculo.Items.Count - CResultadosVehi.Items.Count).ToString & " de " & DatosVehiculo.Items.Count.ToString
        BtnFinalizar.Visible = False

    End Sub


    ''' <summary>
    ''' Leaves the wizard for selvoto.aspx without touching the database.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.aspx")
    End Sub

    ''' <summary>
    ''' Appends a block to bitacora_transfiere_depto.txt through the COM Scripting.FileSystemObject:
    ''' a dated separator, the company name, then each driver and vehicle message from the result
    ''' lists. In OpenTextFile, 8 is ForAppending, and True creates the file when it does not exist.
    ''' </summary>
    Private Sub BtnBitacora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBitacora.Click
        Dim mensaje As String
        Dim fs, A As Object
        Dim i As Integer
        mensaje = "/centro/temporales/bitacora_transfiere_depto.txt"
        Try
            'Crear el archivo Texto
            fs = CreateObject("Scripting.FileSystemObject")
            A = fs.OpenTextFile(Server.MapPath(mensaje), 8, True)
            A.writeLine("--------------------------------------------- " & Fechas.FechaHora(Now) & "--------------------------------------------")
            A.writeLine("Empresa: " & Server.HtmlDecode(LRazonSocial.Text))
            A.writeLine("Conductores")

            For i = 0 To CResultadosCond.Items.Count - 1
                A.writeLine(CResultadosCond.Items(i).Text)
            Next

            ' writeLine with no argument writes an empty line that separates the driver list from
            ' the vehicle list.
            A.writeLine()
            A.writeLine("Vehiculos")

            For i = 0 To CResultadosVehi.Items.Count - 1
                A.writeLine(CResultadosVehi.Items(i).Text)
            Next

            A.close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=")
        Finally
            ' Runs even when writing failed, and writes a script that opens the log through the
            ' wfm.dll Archivo URL. The physical path from MapPath is passed with backslashes
            ' turned into slashes, so D:\sitio\temporales\a.txt becomes D:/sitio/temporales/a.txt.
            Response.Write("<script>window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & Replace(Server.MapPath(mensaje), "\", "/") & "');</script>")
        End Try

    End Sub

    ''' <summary>
    ''' Each selection change raised on a postback reruns FuncionRealizar, so choosing option 1 and
    ''' then option 2 adds the suffix and then removes it.
    ''' </summary>
    Private Sub RadioAccionRealizar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAccionRealizar.SelectedIndexChanged
        FuncionRealizar()
    End Sub

    ''' <summary>
    ''' Resolves the collisions that BtnSiguiente_Click flagged by setting a label's Enabled to
    ''' False. Option 1 appends a suffix from Matematicas.Aleatorio, kept in CIDEN, to each flagged
    ''' field until no suffixed value exists in TEmpresas. Option 2 removes that suffix, and option
    ''' 3 leaves for selvoto.aspx. Options 1 and 2 re-enable BtnFinalizar.
    ''' </summary>
    Protected Sub FuncionRealizar()
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim sql As String
        Dim ConexionLocal As String
        Dim duplicado As Boolean
        Dim dr As SqlDataReader
        Select Case RadioAccionRealizar.SelectedItem.Value
            Case 1
                BtnFinalizar.Enabled = True

                cmd = New SqlCommand
                ConexionLocal = Application("Conexion")
                duplicado = False
                Try
                    conn = New SqlConnection(ConexionLocal)
                    conn.Open()
                    cmd.Connection = conn
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                End Try

                ' duplicado here means the suffix was accepted. It starts False and each pass
                ' draws a new CIDEN; a taken RazonSocial or Siglas jumps to salir with it still
                ' False, and a taken RFC sets it False, so another value is drawn. Only a pass
                ' where every flagged field is free ends the loop: Siglas "ABC" with CIDEN 417
                ' checks "ABC417" and retries if that exists.
                While duplicado = False
                    CIDEN.Text = Matematicas.Aleatorio(100, 999)
                    cmd.Parameters.Clear()
                    If LRazonSocial.Enabled = False Then
                        ' Each flagged field adds one scalar subquery column that compares the
                        ' trimmed, decoded text plus CIDEN. The checks below read only the columns
                        ' added here, so at least one field must be flagged for the statement to
                        ' have any text.
                        sql = "Select " & vbTab & "RazonSocial=(Select NumEmpresa From TEmpresas Where RazonSocial=@RazonSocial) "
                        cmd.Parameters.AddWithValue("@RazonSocial", Server.HtmlDecode(LRazonSocial.Text).Trim & CIDEN.Text)
                    End If
                    If LSiglas.Enabled = False Then
                        If sql <> "" Then
                            sql = sql & ","
                        Else
                            sql = "Select "
                        End If
                        sql = sql & " Siglas=(Select NumEmpresa From TEmpresas Where Siglas=@Siglas) "
                        cmd.Parameters.AddWithValue("@Siglas", Server.HtmlDecode(LSiglas.Text).Trim & CIDEN.Text)
                    End If
                    If LRFC.Enabled = False Then
                        If sql <> "" Then
                            sql = sql & ","
                        Else
                            sql = "Select "
                        End If
                        sql = sql & " RFC=(Select NumEmpresa From TEmpresas Where RFC=@RFC) "
                        cmd.Parameters.AddWithValue("@RFC", Server.HtmlDecode(LRFC.Text).Trim & CIDEN.Text)
                    End If
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()
                    ' The statement has no FROM, so Read finds its single row; a NULL column means
                    ' the suffixed value is free.
                    dr.Read()
                    If LRazonSocial.Enabled = False Then
                        If IsNumeric(dr("RazonSocial")) Then
                            duplicado = False
                            GoTo salir
                        Else
                            duplicado = True
                        End If
                    End If
                    If LSiglas.Enabled = False Then
                        If IsNumeric(dr("Siglas")) Then
                            duplicado = False
                            GoTo salir
                        Else
                            duplicado = True
                        End If
                    End If
                    If LRFC.Enabled = False Then
                        If IsNumeric(dr("RFC")) Then
                            duplicado = False
                        Else
                            duplicado = True
                        End If
                    End If
salir:
                    dr.Close()
                End While
                conn.Close()
                ' The labels change only after a free suffix is found, and the suffix is appended
                ' to the label text as stored, which is still HTML-encoded.
                If LRazonSocial.Enabled = False Then
                    LRazonSocial.Text = LRazonSocial.Text.Trim & CIDEN.Text
                End If
                If LSiglas.Enabled = False Then
                    LSiglas.Text = LSiglas.Text.Trim & CIDEN.Text
                End If
                If LRFC.Enabled = False Then
                    LRFC.Text = LRFC.Text.Trim & CIDEN.Text
                End If

            Case 2
                ' A non-empty CIDEN means option 1 added a suffix. Left(trimmed, Length - 3) keeps
                ' all but the last three characters, so "ABC417" becomes "ABC", and clearing CIDEN
                ' makes a second choice of option 2 change nothing.
                If CIDEN.Text <> "" Then
                    If LRazonSocial.Enabled = False Then
                        LRazonSocial.Text = Left(LRazonSocial.Text.Trim, LRazonSocial.Text.Length - 3)
                    End If
                    If LSiglas.Enabled = False Then
                        LSiglas.Text = Left(LSiglas.Text.Trim, LSiglas.Text.Length - 3)
                    End If
                    If LRFC.Enabled = False Then
                        LRFC.Text = Left(LRFC.Text.Trim, LRFC.Text.Length - 3)
                    End If
                    CIDEN.Text = ""
                End If

                ' Option 2 keeps the file's values with the collisions in place and re-enables
                ' Finalizar. Because its value is not "1", BtnFinalizar_Click then skips the
                ' company insert and uses CNumEmpresa.
                BtnFinalizar.Enabled = True

            Case 3
                ' Option 3 abandons the import and returns to selvoto.aspx.
                Response.Redirect("/centro/selvoto.aspx")

        End Select

    End Sub

End Class
