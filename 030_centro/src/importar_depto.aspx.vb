Imports System.Data.sqlclient
Imports System.Convert
Imports System.IO

Partial Class importar_depto
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Designer plumbing: runs on the page's Init event and only forwards to the empty
    ''' InitializeComponent.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included. It first refreshes the session identifier,
    ''' because the permission check below reads Session("idenvalidar"). It then gates access with
    ''' permission 95. The company list is loaded on the first request only.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The CadenaLID value is derived from the client's remote address and stored in
            ' session before the identifier is requested.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Identificador.ObtenerIdentificador gets the connection string, the session id, the
            ' current session value and the posted idenvalidar2 value. Its result replaces the
            ' session value and is also written to the idenvalidar control, so the page carries it
            ' forward.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), _
            Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure in the identifier step ends the request on the error page with code 1100
            ' and the error text.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim selvoto As New ClassSelvoto
        ' Permiso returns a status code. 0 goes to the error page, -1 means no privilege, 1 means
        ' access granted, and 2 means the user is suspended. There is no Case Else, so any other
        ' value falls through and the page keeps loading.
        Select Case selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 95)
            Case 0
                ' The error page is told which database and server from application state were in
                ' use.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'El usuario no tiene privilegio de acceso
                ' The three messages are left in session for the selvoto.asp page reached with
                ' mensaje=1.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Importar Depto a Centro Selvoto"
                Session("mensaje3") = "Opcion: Transferir Departamentos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                ' After a successful Permiso call, the selvoto object holds the user's
                ' SobreNombre, which is shown in LUsuario.
                LUsuario.Text = selvoto.SobreNombre
            Case 2 'El usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Binding only on the first request keeps the user's company choice across the wizard's
        ' postbacks; rebinding would reset CNumEmpresa.
        If Not Page.IsPostBack Then
            Dim cmd As New SqlClient.SqlCommand 'Creamos el Objeto Comando
            Dim conn As SqlClient.SqlConnection 'Creamos el Objeto Conexion
            Dim rsTemp As SqlClient.SqlDataReader 'Creamos el Objeto DataReader
            Dim sqlstr As String

            Dim StrConn As String = Application("Conexion")

            'Creamos la conexión con la Base de Datos
            Try
                ' This connection serves only the company query and is closed at the end of this
                ' block.
                conn = New SqlClient.SqlConnection(StrConn)
                conn.Open()
                cmd.Connection = conn
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try

            'Seleccionamos los datos de la empresa
            Try
                ' Companies with NumEmpresa of 0 or less and rows whose RazonSocial is exactly
                ' 'BORRADO.' are left out; the rest are listed by name.
                sqlstr = "Select NumEmpresa, RazonSocial From TEmpresas Where NumEmpresa > 0 and " & _
                         " RazonSocial <> 'BORRADO.' Order by RazonSocial"
                cmd.CommandText = sqlstr
                rsTemp = cmd.ExecuteReader
                ' The visible text is RazonSocial and the item value is NumEmpresa. That value is
                ' what every later query sends as @NumEmpresa.
                CNumEmpresa.DataTextField = "RazonSocial"
                CNumEmpresa.DataValueField = "NumEmpresa"
                CNumEmpresa.DataSource = rsTemp
                CNumEmpresa.DataBind()
                ' The blank entry is inserted after binding, at index 0, so the list opens with no
                ' company chosen; that item's value is an empty string.
                CNumEmpresa.Items.Insert(0, "")
            Catch
                ' The query text is appended to the error URL together with error code 30.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=30&error=" + Err.Description + "&sql=" + sqlstr)
            End Try
            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Second wizard step. It saves the uploaded file to /centro/temporales and reads a header line
    ''' plus a driver section, then a vehicle section. Each section is bound to its grid, and the
    ''' file is deleted. The upload panel is then swapped for the review panel, and VerificarDepto
    ''' checks whether the department already exists.
    ''' </summary>
    Private Sub BtnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiguiente.Click
        Dim Dtr As DataRow
        Dim DTb As New DataTable

        ' CIdentificadores starts at "0" and gains ",<identifier>" for every parsed row; two
        ' drivers A1, A2 and one vehicle V1 give "0,A1,A2,V1".
        CIdentificadores.Text = "0"

        Dim aData As Array
        Dim Linea As String

        'Guardamos el archivo en el servidor
        Try
            ' Path.GetFileName keeps only the file name the browser sent. For example,
            ' "C:\datos\depto.txt" is saved as temporales\depto.txt. The same expression is
            ' rebuilt when opening and when deleting the file, so all three must stay identical.
            Dim Ruta As String = Server.MapPath("/centro/temporales") & "\" & _
                System.IO.Path.GetFileName(Archivo.PostedFile.FileName)

            Archivo.PostedFile.SaveAs(Ruta)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1104&error=" + Err.Description)
        End Try

        '<-------Abrimos el Archivo para la importación------->
        Dim sFileImp As StreamReader = File.OpenText(Server.MapPath("/centro/temporales") & "\" & _
            System.IO.Path.GetFileName(Archivo.PostedFile.FileName))

        ' The reader is rewound to the first byte before the header line is read.
        sFileImp.BaseStream.Seek(0, SeekOrigin.Begin)

        ' An empty file skips all parsing, binding, closing and deleting. The counts shown next
        ' then reflect whatever rows the grids already held.
        If sFileImp.Peek() > -1 Then
            Linea = sFileImp.ReadLine             'Leemos una Linea del Archivo
            ' The header is split on colons, and element 1 becomes the department description.
            ' "Depto:Ventas" gives "Ventas", while "A:B:C" gives "B". A header with no colon
            ' raises an index error, which leads to error page 1302.
            aData = Split(Linea, ":")
            Try
                LDescripcion.Text = aData(1)
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=1302&error=" + Err.Description)
            End Try

            '<-------Leemos las primeras Lineas de Contexto------->
            DTb.Columns.Add(New DataColumn("Identificador", GetType(String)))
            ' Seventeen text columns, in the order of the comma-separated fields in the file.
            ' BtnFinalizar reads grid cells by position 0 to 16, so this order is part of the
            ' contract. The same table is reused for the vehicle section.
            DTb.Columns.Add(New DataColumn("Firma", GetType(String)))
            DTb.Columns.Add(New DataColumn("Nombre", GetType(String)))
            DTb.Columns.Add(New DataColumn("SobreNombre", GetType(String)))
            DTb.Columns.Add(New DataColumn("CargaMax", GetType(String)))
            DTb.Columns.Add(New DataColumn("CreditoMax", GetType(String)))
            DTb.Columns.Add(New DataColumn("EstadoOper", GetType(String)))
            DTb.Columns.Add(New DataColumn("CargaMaxPeriodo", GetType(String)))
            DTb.Columns.Add(New DataColumn("TipoPeriodo", GetType(String)))
            DTb.Columns.Add(New DataColumn("SecDespacho", GetType(String)))
            DTb.Columns.Add(New DataColumn("FechaCaducidad", GetType(String)))
            DTb.Columns.Add(New DataColumn("UnidadDeSaldo", GetType(String)))
            DTb.Columns.Add(New DataColumn("TipoSaldo", GetType(String)))
            DTb.Columns.Add(New DataColumn("DiasAut", GetType(String)))
            DTb.Columns.Add(New DataColumn("DiasAutSem", GetType(String)))
            DTb.Columns.Add(New DataColumn("HorasAut", GetType(String)))
            DTb.Columns.Add(New DataColumn("ProductosAutorizados", GetType(String)))

            ' Linea starts as the header line. The loop stops at the end of the stream or right
            ' after it reads the line "Vehiculos", which separates the driver section from the
            ' vehicle section.
            While (sFileImp.Peek() > -1 And Linea <> "Vehiculos")
                Linea = sFileImp.ReadLine         'Leemos una Linea del Archivo
                ' The "Vehiculos" line itself is not parsed; the While condition then ends the
                ' loop.
                If Linea <> "Vehiculos" Then
                    Try
                        ' Lines of length 0 or 1 and the "Conductores" section title are skipped
                        ' without error.
                        If (Len(Linea) > 1) And (Linea <> "Conductores") Then
                            ' A row needs at least 17 comma fields; extra fields are ignored. A
                            ' shorter line raises an index error, and the redirect carries code -1
                            ' and the offending line.
                            aData = Split(Linea, ",")
                            Dtr = DTb.NewRow
                            Dtr(0) = aData(0)
                            CIdentificadores.Text += "," & aData(0).ToString
                            Dtr(1) = aData(1)
                            Dtr(2) = aData(2)
                            Dtr(3) = aData(3)
                            Dtr(4) = aData(4)
                            Dtr(5) = aData(5)
                            Dtr(6) = aData(6)
                            Dtr(7) = aData(7)
                            Dtr(8) = aData(8)
                            Dtr(9) = aData(9)
                            Dtr(10) = aData(10)
                            Dtr(11) = aData(11)
                            Dtr(12) = aData(12)
                            Dtr(13) = aData(13)
                            Dtr(14) = aData(14)
                            Dtr(15) = aData(15)
                            Dtr(16) = aData(16)
                            DTb.Rows.Add(Dtr)
                        End If
                    Catch
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Linea)
                    End Try
                End If
            End While

            ' The driver grid is bound before the table is cleared. DataBind builds the grid's
            ' items at this point, so clearing the rows afterwards does not empty the grid.
            Dim View As New DataView(DTb)
            DatosConductor.DataSource = View
            DatosConductor.DataBind()

            ' Clear drops the rows but keeps the columns, so the vehicle rows get the same
            ' 17-column layout.
            DTb.Clear()

            ' Every remaining line is taken as a vehicle; no section title is skipped here. This
            ' loop has no Try, so a line with fewer than 17 fields raises an exception that is not
            ' caught in this method.
            While (sFileImp.Peek() > -1)
                Linea = sFileImp.ReadLine         'Leemos una Linea del Archivo
                ' Only completely empty lines are skipped, unlike the driver section's length
                ' test.
                If Linea <> "" Then
                    aData = Split(Linea, ",")
                    Dtr = DTb.NewRow
                    Dtr(0) = aData(0)
                    CIdentificadores.Text += "," & aData(0).ToString
                    Dtr(1) = aData(1)
                    Dtr(2) = aData(2)
                    Dtr(3) = aData(3)
                    Dtr(4) = aData(4)
                    Dtr(5) = aData(5)
                    Dtr(6) = aData(6)
                    Dtr(7) = aData(7)
                    Dtr(8) = aData(8)
                    Dtr(9) = aData(9)
                    Dtr(10) = aData(10)
                    Dtr(11) = aData(11)
                    Dtr(12) = aData(12)
                    Dtr(13) = aData(13)
                    Dtr(14) = aData(14)
                    Dtr(15) = aData(15)
                    Dtr(16) = aData(16)
                    DTb.Rows.Add(Dtr)
                End If
            End While

            'Cerramos el archivo y lo eliminamos
            sFileImp.Close()
            ' The file is deleted once both sections are read, using the same path built when it
            ' was saved.
            File.Delete(Server.MapPath("/centro/temporales") & "\" & System.IO.Path.GetFileName(Archivo.PostedFile.FileName))

            Dim View2 As New DataView(DTb)
            DatosVehiculo.DataSource = View2
            DatosVehiculo.DataBind()
        End If

        ' Both counts come from the bound grid items, not from the table, which by now holds only
        ' vehicle rows.
        LConductores.Text = DatosConductor.Items.Count
        LVehiculos.Text = DatosVehiculo.Items.Count

        ' The review step: the upload panel and Siguiente are hidden, and Atras and Finalizar are
        ' shown.
        PanelArchivo.Visible = False
        PanelIdentificadores.Visible = True
        BtnSiguiente.Visible = False
        BtnAtras.Visible = True
        ' VerificarDepto runs after the panels are switched, so it can still hide Finalizar's
        ' effect by disabling it when the department exists.
        BtnFinalizar.Visible = True

        'Analizamos los datos del departamento
        VerificarDepto()
    End Sub

    ''' <summary>
    ''' Looks for a department with the trimmed header description under the selected company. If
    ''' one exists, its NumDepto goes to CNumDepto, the error panel is shown, Finalizar is disabled,
    ''' and LDescripcion is turned red and disabled. The disabled state of LDescripcion is what
    ''' RadioAccionRealizar later uses to tell that a duplicate was found. If none exists, CNumDepto
    ''' becomes "0".
    ''' </summary>
    Protected Sub VerificarDepto()
        Dim DBConn As SqlClient.SqlConnection = Nothing
        Dim cmd As New SqlClient.SqlCommand 'Creamos el Objeto Comando
        Dim rs As SqlClient.SqlDataReader = Nothing
        Dim sqlstr As String = ""
        Dim StrConn As String = Application("Conexion")

        'Creamos la conexión con la Base de Datos
        Try
            DBConn = New SqlClient.SqlConnection(StrConn)
            DBConn.Open()
            cmd.Connection = DBConn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
            ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        'Seleccionamos los datos del departamento del cliente
        Try
            sqlstr = "Select NumDepto From TDeptos Where Descripcion = @Descripcion" & _
            " and NumEmpresa = @NumEmpresa"
            cmd.CommandText = sqlstr
            ' The lookup trims the description, while the insert in BtnFinalizar sends
            ' LDescripcion.Text as it is.
            cmd.Parameters.AddWithValue("@Descripcion", LDescripcion.Text.Trim)
            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
            rs = cmd.ExecuteReader
            ' Only the first matching row is read; its NumDepto becomes the department that
            ' drivers and vehicles join if the user later picks a non-create option.
            If rs.Read() Then
                CNumDepto.Text = rs("NumDepto")
                ' The message is appended, not assigned, so LDuplicado keeps any text it already
                ' held.
                LDuplicado.Text = LDuplicado.Text & "Departamento ya Existe<br>"
                PanelError.Visible = True
                BtnFinalizar.Enabled = False
                LDescripcion.ForeColor = Drawing.Color.Red
                LDescripcion.Enabled = False
            Else
                ' "0" marks that no department with this description exists for the company.
                CNumDepto.Text = "0"
            End If
            rs.Close()
        Catch
            ' Codificar.QuitarCambioDeLinea receives the error text and the query, and its result
            ' is placed in the error URL.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + _
                Codificar.QuitarCambioDeLinea(Err.Description, sqlstr))
        End Try

        'Cerramos la conexión a la base de datos
        DBConn.close()
        DBConn = Nothing
    End Sub

    ''' <summary>
    ''' Returns to the upload step and empties the three result lists. Only visibility and those
    ''' lists are reset. The duplicate message, the error panel, LDescripcion's colour and enabled
    ''' state, and Finalizar's Enabled flag are left as VerificarDepto set them.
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
    End Sub

    ''' <summary>
    ''' Runs the whole import in one transaction on one reused command. It optionally creates the
    ''' department, then handles each driver row and then each vehicle row. For each row it
    ''' registers the identifier, either inserts a new record or updates an existing one, binds the
    ''' identifier to the record, and adds the authorized products. Row failures are written to the
    ''' result lists instead of stopping the import. The transaction is committed at the end and the
    ''' summary counts are shown.
    ''' </summary>
    Private Sub BtnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinalizar.Click
        Dim cmd As New SqlClient.SqlCommand 'Creamos el Objeto Comando
        Dim conn As SqlClient.SqlConnection 'Creamos el Objeto Conexion
        Dim rs As SqlClient.SqlDataReader   'Creamos el Objeto DataReader
        Dim sqlstr As String
        Dim StrConn As String = Application("Conexion")
        Dim nIdConductor As Integer, nIdVehiculo As Integer
        Dim i As Integer, j As Integer
        Dim aData As Array
        Dim CrearDepto As Boolean
        Dim trans As SqlClient.SqlTransaction     'Creamos el Objeto Transaccion

        'Creamos la conexión con la Base de Datos
        Dim Exitos As Integer = 0
        ' The default is to create a new department.
        CrearDepto = True
        Try
            conn = New SqlClient.SqlConnection(StrConn)
            conn.Open()
            ' The transaction is started as soon as the connection opens, and every statement
            ' below runs through cmd, which is attached to it.
            trans = conn.BeginTransaction()
            cmd.Connection = conn
            cmd.Transaction = trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
            ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        'Verificamos la acción que se debe realizar con 
        'la información ya existente de este Cliente
        If RadioAccionRealizar.SelectedIndex = -1 Then
            ' No option selected is treated like option "1": create the department.
            CrearDepto = True
        ElseIf RadioAccionRealizar.SelectedItem.Value = "1" Then
            CrearDepto = True
        Else
            ' Any other option (for example "2") creates nothing and uses the NumDepto that
            ' VerificarDepto left in CNumDepto.
            CrearDepto = False
        End If

        If CrearDepto Then
            'Insertamos el registro de Departamento
            Try
                ' cmd is reused for every statement, so parameters from the previous one must be
                ' removed before new ones are added.
                cmd.Parameters.Clear()
                sqlstr = "Insert Into TDeptos (Descripcion, NumEmpresa) Values (@Descripcion, @NumEmpresa)"
                cmd.CommandText = sqlstr
                cmd.Parameters.AddWithValue("@Descripcion", LDescripcion.Text)
                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                cmd.ExecuteNonQuery()
            Catch
                ' A failed department insert undoes the transaction and leaves the page with code
                ' 106; no driver or vehicle is processed.
                trans.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=106&ref=" + LDescripcion.Text + "&error=" + _
                    Err.Description + "&sql=" + sqlstr)
            End Try

            ' Recuperamos el valor del identity del registro que acabamos de insertar 
            Try
                ' @@IDENTITY returns the last identity value generated on this connection. Here
                ' that is the new department number, which is stored in CNumDepto and sent as
                ' @NumDepto for every driver and vehicle.
                cmd.CommandText = "Select @@IDENTITY as ident"
                rs = cmd.ExecuteReader()
                rs.Read()
                CNumDepto.Text = rs("ident")
            Catch
                trans.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description + "&sql=" + sqlstr)
            Finally
                ' The reader is closed in Finally so that cmd can run the next statement on this
                ' connection.
                rs.close()
            End Try
        End If

        'Empezamos a Insertar los Conductores
        For i = 0 To DatosConductor.Items.Count - 1
            '<-------- Insertamos el Identificador de Conductor --------->
            Try
                ' Each driver identifier is first inserted with TipoIden, TLocalizacionID and
                ' NumProp all 0. A failure of any kind is only logged in CResultadosIden as an
                ' existing identifier, and the row goes on.
                cmd.Parameters.Clear()
                sqlstr = "Insert Into TIdentificadores (Identificador, TipoIden, " & _
                            "TLocalizacionID, NumProp, Firma) Values (@Identificador, 0, 0, 0, @Firma)"
                cmd.CommandText = sqlstr
                cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                cmd.Parameters.AddWithValue("@Firma", DatosConductor.Items(i).Cells(1).Text)
                cmd.ExecuteNonQuery()
            Catch
                CResultadosIden.Items.Add("Identificador ya Existe: " & DatosConductor.Items(i).Cells(0).Text)
            End Try

            ' This outer block catches anything not handled inside, logs the driver as already
            ' assigned, and always closes the reader.
            Try
                '<-------Vemos si el Identificador ya existe en el Sistema------->
                Try
                    cmd.Parameters.Clear()
                    ' An identifier at location 0 or 1 is still free; one just inserted above has
                    ' location 0, so it matches here.
                    sqlstr = "Select * From TIdentificadores Where TLocalizacionId in (0, 1) and " & _
                        "Identificador=@Identificador"
                    cmd.CommandText = sqlstr
                    cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                    rs = cmd.ExecuteReader
                    rs.Read()
                    ' When Read finds no row, reading the column throws. That sends control to the
                    ' handler below, which treats the identifier as already belonging to a driver
                    ' or vehicle.
                    sqlstr = rs("Identificador")
                    rs.Close()

                    '<-------Insertamos el Conductor------->
                    Try
                        cmd.Parameters.Clear()
                        ' "Set DateFormat dmy" is sent in the same batch as the insert, so
                        ' FechaCaducidad text is read day first.
                        sqlstr = "Set DateFormat dmy " & _
                        "Insert Into TConductores (Identificador, NumEmpresa, NumDepto, SobreNombre, " & _
                        "Nombre, CargaMax, CreditoMax, EstadoOper, CargaMaxPeriodo, TipoPeriodo, " & _
                        "SecDespacho, FechaCaducidad, UnidadDeSaldo, TipoSaldo, DiasAut, DiasAutSem, HorasAut) " & _
                        "Values (@Identificador, @NumEmpresa, @NumDepto, @SobreNombre, @Nombre, " & _
                        "@CargaMax, @CreditoMax, @EstadoOper, @CargaMaxPeriodo, @TipoPeriodo, " & _
                        "@SecDespacho, @FechaCaducidad, @UnidadDeSaldo, @TipoSaldo, @DiasAut, @DiasAutSem, @HorasAut)"
                        cmd.CommandText = sqlstr
                        ' Grid cell 0 is the identifier, cell 2 feeds @SobreNombre and cell 3
                        ' feeds @Nombre; every driver message uses cell 3 as the name.
                        cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                        cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                        ' CNumDepto holds either the department just created or the existing one
                        ' found by VerificarDepto.
                        cmd.Parameters.AddWithValue("@NumDepto", CNumDepto.Text)
                        cmd.Parameters.AddWithValue("@SobreNombre", DatosConductor.Items(i).Cells(2).Text)
                        cmd.Parameters.AddWithValue("@Nombre", DatosConductor.Items(i).Cells(3).Text)
                        cmd.Parameters.AddWithValue("@CargaMax", DatosConductor.Items(i).Cells(4).Text)
                        cmd.Parameters.AddWithValue("@CreditoMax", DatosConductor.Items(i).Cells(5).Text)
                        cmd.Parameters.AddWithValue("@EstadoOper", DatosConductor.Items(i).Cells(6).Text)
                        cmd.Parameters.AddWithValue("@CargaMaxPeriodo", DatosConductor.Items(i).Cells(7).Text)
                        cmd.Parameters.AddWithValue("@TipoPeriodo", DatosConductor.Items(i).Cells(8).Text)
                        cmd.Parameters.AddWithValue("@SecDespacho", DatosConductor.Items(i).Cells(9).Text)
                        cmd.Parameters.AddWithValue("@FechaCaducidad", DatosConductor.Items(i).Cells(10).Text)
                        cmd.Parameters.AddWithValue("@UnidadDeSaldo", DatosConductor.Items(i).Cells(11).Text)
                        cmd.Parameters.AddWithValue("@TipoSaldo", DatosConductor.Items(i).Cells(12).Text)
                        cmd.Parameters.AddWithValue("@DiasAut", DatosConductor.Items(i).Cells(13).Text)
                        cmd.Parameters.AddWithValue("@DiasAutSem", DatosConductor.Items(i).Cells(14).Text)
                        cmd.Parameters.AddWithValue("@HorasAut", DatosConductor.Items(i).Cells(15).Text)
                        cmd.ExecuteNonQuery()
                    Catch
                        ' If the driver insert fails, the failure is logged and control jumps to
                        ' the next driver. This skips the identifier assignment and the product
                        ' rows, but the enclosing Finally still runs on the way out.
                        CResultadosCond.Items.Add("No se pudo Importar el Conductor: " & DatosConductor.Items(i).Cells(3).Text & _
                            ", error al tratar de Insertarlo" & Err.Description)
                        GoTo NextConductor
                    End Try

                    ' Recuperamos el valor del identity del registro que acabamos de Transferir
                    Try
                        ' If this read fails, the error is swallowed and nIdConductor keeps the
                        ' value from the previous row, or 0 on the first row.
                        cmd.CommandText = "Select @@IDENTITY as ident"
                        rs = cmd.ExecuteReader()
                        rs.Read()
                        nIdConductor = rs("ident")
                    Catch
                    Finally
                        rs.Close()
                    End Try
                Catch exp As Exception
                    ' Reached when the identifier is not free; the reader from the failed lookup
                    ' is closed before cmd is reused.
                    rs.Close()
                    '<-------El Identificador Existe------->
                    If chkActualizarCondVehi.Checked = True Then
                        ' Only runs when chkActualizarCondVehi is checked. Locations 5 and 6 are
                        ' the values this method assigns to driver and vehicle identifiers, so a
                        ' match means the identifier is already bound.
                        Try
                            cmd.Parameters.Clear()
                            sqlstr = "Select * From TIdentificadores Where TLocalizacionId in (5, 6) and " & _
                                "Identificador=@Identificador"
                            cmd.CommandText = sqlstr
                            cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                            rs = cmd.ExecuteReader
                            rs.Read()
                            sqlstr = rs("Identificador")
                            ' NumProp of the bound identifier becomes nIdConductor, so the
                            ' identifier update and the product rows below target the existing
                            ' record.
                            nIdConductor = rs("NumProp")
                            rs.Close()

                            '<-------Actualizamos el Conductor------->
                            Try
                                cmd.Parameters.Clear()
                                ' Only Nombre and SobreNombre change, and only for a driver of the
                                ' selected company. An update that matches no row raises no error,
                                ' so it is not logged.
                                sqlstr = "Update TConductores Set Nombre  = @Nombre" & _
                                ", SobreNombre = @SobreNombre" & _
                                " Where Identificador = @Identificador" & _
                                " and NumEmpresa = @NumEmpresa"
                                cmd.CommandText = sqlstr
                                cmd.Parameters.AddWithValue("@Nombre", DatosConductor.Items(i).Cells(3).Text)
                                cmd.Parameters.AddWithValue("@SobreNombre", DatosConductor.Items(i).Cells(2).Text)
                                cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                                cmd.ExecuteNonQuery()
                            Catch
                                CResultadosCond.Items.Add("No se pudo Actualizar el Conductor: " & _
                                    DatosConductor.Items(i).Cells(3).Text & ", error al tratar de Actualizarlo " & _
                                    Err.Description & sqlstr)
                                GoTo NextConductor
                            End Try
                        Catch
                            ' No row at location 5 or 6 makes the column read throw, and the
                            ' driver is logged as not belonging to a driver or vehicle of this
                            ' company.
                            CResultadosCond.Items.Add("No se pudo Actualizar el Conductor: " & DatosConductor.Items(i).Cells(3).Text & _
                                ", el Identificador no esta asignado a " & "un Conductor/Vehiculo de esta Empresa" & Err.Description & sqlstr)
                            GoTo NextConductor
                        End Try
                    Else
                        ' With the update box unchecked, an identifier that is already bound is
                        ' only reported, and the driver is skipped.
                        CResultadosCond.Items.Add("No se HABILITO LA OPCION DE ACTUALIZAR EL Conductor")
                        GoTo NextConductor
                    End If
                End Try

                '<-------Actualizamos el Identificador del Conductor------->
                Try
                    cmd.Parameters.Clear()
                    ' The identifier is marked with location 5 and owner nIdConductor, which is
                    ' concatenated as a number. The identifier made of sixteen zeros is never
                    ' changed by this update.
                    sqlstr = "Update TIdentificadores Set TLocalizacionId = 5 , NumProp = " & _
                    nIdConductor.ToString & " Where Identificador = @Identificador" & _
                    " and  Identificador <> '0000000000000000'"
                    cmd.CommandText = sqlstr
                    cmd.Parameters.AddWithValue("@Identificador", DatosConductor.Items(i).Cells(0).Text)
                    cmd.ExecuteNonQuery()
                Catch
                    CResultadosIden.Items.Add("No se pudo Asignar el Identificador al Conductor " & DatosConductor.Items(i).Cells(3).Text)
                End Try

                '<-------Insertamos los Productos Autorizados al Conductor-------->
                aData = Split(DatosConductor.Items(i).Cells(16).Text, "#")
                ' Cell 16 lists products separated by '#'. "A#B#C" produces three TProductosAut
                ' rows of type 'c' for nIdConductor. Split always returns at least one element, so
                ' an empty cell still tries one insert with an empty product.
                For j = 0 To UBound(aData)
                    Try
                        cmd.Parameters.Clear()
                        sqlstr = "Insert Into TProductosAut (TipoRegistro, NumRegistro, Producto) " & _
                        "Values ('c', " + nIdConductor.ToString + ", @Producto)"
                        cmd.CommandText = sqlstr
                        cmd.Parameters.AddWithValue("@Producto", aData(j))
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                Next

            Catch
                ' Any other failure for this row ends it with an "already assigned" message.
                CResultadosCond.Items.Add("No se pudo Importar el Conductor: " & DatosConductor.Items(i).Cells(3).Text & _
                    ", porque el Identificador ya esta asignado")
            Finally
                ' The reader may already be closed here; it is closed once more before the next
                ' row.
                rs.Close()
            End Try
            '---------------------------
NextConductor:
        Next

        'Empezamos a Insertar los Vehiculos
        For i = 0 To DatosVehiculo.Items.Count - 1
            '<-------- Insertamos el Identificador de Vehiculo --------->
            Try
                ' Vehicles follow the same sequence as drivers: register the identifier, insert or
                ' update, bind with location 6, and add products of type 'v'.
                cmd.Parameters.Clear()
                sqlstr = "Insert Into TIdentificadores (Identificador, TipoIden, " & _
                        "TLocalizacionID, NumProp, Firma) Values (@Identificador, 0, 0, 0, @Firma)"
                cmd.CommandText = sqlstr
                cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                cmd.Parameters.AddWithValue("@Firma", DatosVehiculo.Items(i).Cells(1).Text)
                cmd.ExecuteNonQuery()
            Catch
                CResultadosIden.Items.Add("Identificador ya Existe: " & DatosVehiculo.Items(i).Cells(0).Text)
            End Try

            Try
                '<-------Vemos si el Identificador ya existe en el Sistema------->
                Try
                    cmd.Parameters.Clear()
                    ' As for drivers, location 0 or 1 means the identifier is free, and a missing
                    ' row throws at the column read.
                    sqlstr = "Select * From TIdentificadores Where TLocalizacionId in (0, 1) and " & _
                        "Identificador=@Identificador"
                    cmd.CommandText = sqlstr
                    cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                    rs = cmd.ExecuteReader
                    rs.Read()
                    sqlstr = rs("Identificador")
                    rs.Close()

                    '<-------Insertamos el Vehiculo------->
                    Try
                        cmd.Parameters.Clear()
                        ' Cell 2 feeds @Placas and cell 3 feeds @Descripcion; vehicle messages use
                        ' cell 3 as the name. Dates are again read day first.
                        sqlstr = "Set DateFormat dmy " & _
                        "Insert Into TVehiculos (Identificador, NumEmpresa, NumDepto, Placas, Descripcion, " & _
                        "CargaMax, CreditoMax, EstadoOper, CargaMaxPeriodo, TipoPeriodo, SecDespacho, FechaCaducidad, " & _
                        "UnidadDeSaldo, TipoSaldo, DiasAut, DiasAutSem, HorasAut) Values (@Identificador, @NumEmpresa, " & _
                        "@NumDepto, @Placas, @Descripcion, " & _
                        "@CargaMax, @CreditoMax, @EstadoOper, @CargaMaxPeriodo, @TipoPeriodo, @SecDespacho, " & _
                        "@FechaCaducidad, @UnidadDeSaldo, @TipoSaldo, @DiasAut, @DiasAutSem, @HorasAut)"
                        cmd.CommandText = sqlstr
                        cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                        cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                        cmd.Parameters.AddWithValue("@NumDepto", CNumDepto.Text)
                        cmd.Parameters.AddWithValue("@Placas", DatosVehiculo.Items(i).Cells(2).Text)
                        cmd.Parameters.AddWithValue("@Descripcion", DatosVehiculo.Items(i).Cells(3).Text)
                        cmd.Parameters.AddWithValue("@CargaMax", DatosVehiculo.Items(i).Cells(4).Text)
                        cmd.Parameters.AddWithValue("@CreditoMax", DatosVehiculo.Items(i).Cells(5).Text)
                        cmd.Parameters.AddWithValue("@EstadoOper", DatosVehiculo.Items(i).Cells(6).Text)
                        cmd.Parameters.AddWithValue("@CargaMaxPeriodo", DatosVehiculo.Items(i).Cells(7).Text)
                        cmd.Parameters.AddWithValue("@TipoPeriodo", DatosVehiculo.Items(i).Cells(8).Text)
                        cmd.Parameters.AddWithValue("@SecDespacho", DatosVehiculo.Items(i).Cells(9).Text)
                        cmd.Parameters.AddWithValue("@FechaCaducidad", DatosVehiculo.Items(i).Cells(10).Text)
                        cmd.Parameters.AddWithValue("@UnidadDeSaldo", DatosVehiculo.Items(i).Cells(11).Text)
                        cmd.Parameters.AddWithValue("@TipoSaldo", DatosVehiculo.Items(i).Cells(12).Text)
                        cmd.Parameters.AddWithValue("@DiasAut", DatosVehiculo.Items(i).Cells(13).Text)
                        cmd.Parameters.AddWithValue("@DiasAutSem", DatosVehiculo.Items(i).Cells(14).Text)
                        cmd.Parameters.AddWithValue("@HorasAut", DatosVehiculo.Items(i).Cells(15).Text)
                        cmd.ExecuteNonQuery()
                    Catch
                        CResultadosVehi.Items.Add("No se pudo Importar el Vehiculo: " & DatosVehiculo.Items(i).Cells(3).Text & _
                            ", error al tratar de Insertarlo" & Err.Description & sqlstr)
                        ' If the vehicle insert fails, the failure is logged and control jumps to
                        ' the next vehicle, skipping the identifier binding and products.
                        GoTo NextVehiculo
                    End Try

                    ' Recuperamos el valor del identity del registro que acabamos de Transferir
                    Try
                        cmd.CommandText = "Select @@IDENTITY as ident"
                        rs = cmd.ExecuteReader
                        rs.Read()
                        ' A failed identity read is swallowed, and nIdVehiculo keeps the previous
                        ' row's value, or 0.
                        nIdVehiculo = rs("ident")
                    Catch
                    Finally
                        rs.Close()
                    End Try

                Catch exp As Exception
                    ' The identifier is not free; the update path is taken only if
                    ' chkActualizarCondVehi is checked.
                    rs.Close()
                    '<-------El Identificador Existe------->
                    If chkActualizarCondVehi.Checked = True Then
                        Try
                            cmd.Parameters.Clear()
                            sqlstr = "Select * From TIdentificadores Where TLocalizacionId in (5, 6) and " & _
                                "Identificador=@Identificador"
                            cmd.CommandText = sqlstr
                            cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                            rs = cmd.ExecuteReader
                            rs.Read()
                            sqlstr = rs("Identificador")
                            ' NumProp of the identifier already bound at location 5 or 6 becomes
                            ' nIdVehiculo for the updates below.
                            nIdVehiculo = rs("NumProp")
                            rs.Close()

                            '<-------Actualizamos el Vehiculo------->
                            Try
                                cmd.Parameters.Clear()
                                ' Only Descripcion and Placas change, limited to vehicles of the
                                ' selected company.
                                sqlstr = "Update TVehiculos Set Descripcion = @Descripcion," & _
                                " Placas          = @Placas" & _
                                " Where Identificador = @Identificador" & _
                                " and NumEmpresa = @NumEmpresa"
                                cmd.CommandText = sqlstr
                                cmd.Parameters.AddWithValue("@Descripcion", DatosVehiculo.Items(i).Cells(3).Text)
                                cmd.Parameters.AddWithValue("@Placas", DatosVehiculo.Items(i).Cells(2).Text)
                                cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                                cmd.ExecuteNonQuery()
                            Catch
                                CResultadosVehi.Items.Add("No se pudo Actualizar el Vehiculo: " & _
                                    DatosVehiculo.Items(i).Cells(3).Text & ", error al tratar de Actualizarlo " & _
                                    Err.Description & sqlstr)
                                GoTo NextVehiculo
                            End Try
                        Catch
                            CResultadosVehi.Items.Add("No se pudo Actualizar el Vehiculo: " & DatosVehiculo.Items(i).Cells(3).Text & _
                                ", el Identificador no esta asignado a " & "un Vehiculo/Conductor de esta Empresa" & _
                                Err.Description & sqlstr)
                            GoTo NextVehiculo
                        End Try
                    Else
                        CResultadosVehi.Items.Add("No se HABILITO LA OPCION DE ACTUALIZAR EL Vehiculo")
                        GoTo NextVehiculo
                    End If
                End Try

                '<-------Actualizamos el Identificador del Vehiculo------->
                Try
                    cmd.Parameters.Clear()
                    ' Location 6 marks a vehicle identifier; the sixteen-zero identifier is again
                    ' excluded.
                    sqlstr = "Update TIdentificadores Set TLocalizacionId = 6 , NumProp = " & _
                    nIdVehiculo.ToString & " Where Identificador = @Identificador" & _
                    " and  Identificador <> '0000000000000000'"
                    cmd.CommandText = sqlstr
                    cmd.Parameters.AddWithValue("@Identificador", DatosVehiculo.Items(i).Cells(0).Text)
                    cmd.ExecuteNonQuery()
                Catch
                    CResultadosIden.Items.Add("No se pudo Asignar el Identificador al Vehiculo " & DatosVehiculo.Items(i).Cells(3).Text)
                End Try

                '<-------Insertamos los Productos Autorizados al Vehiculo-------->
                aData = Split(DatosVehiculo.Items(i).Cells(16).Text, "#")
                ' The '#'-separated products of cell 16 become TProductosAut rows of type 'v'.
                ' Each failed insert is silently skipped.
                For j = 0 To UBound(aData)
                    Try
                        cmd.Parameters.Clear()
                        sqlstr = "Insert Into TProductosAut (TipoRegistro, NumRegistro, Producto) " & _
                        "Values ('v', " + nIdVehiculo.ToString + ", @Producto)"
                        cmd.CommandText = sqlstr
                        cmd.Parameters.AddWithValue("@Producto", aData(j))
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                Next

            Catch
                CResultadosVehi.Items.Add("No se pudo Importar el Vehiculo: " & DatosVehiculo.Items(i).Cells(3).Text & _
                    ", porque el Identificador ya esta asignado")
            Finally
                rs.Close()
            End Try
            '---------------------------
NextVehiculo:
        Next

        Try
            ' Everything that succeeded for drivers and vehicles is committed together at the end.
            ' If the commit fails, it is rolled back and the page leaves with code 1105.
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1105&error=" + Err.Description + "&sql=" + sqlstr)
        End Try
        ' The connection closes only after the commit.
        conn.Close()

        'Desplegamos los resultados
        Dim iCantRegXImp As Integer

        PanelIdentificadores.Visible = False
        PanelResultados.Visible = True
        ' Each driver and each vehicle has one identifier. Imported identifiers are the total
        ' minus the CResultadosIden entries. For example, 3 drivers plus 2 vehicles is 5; with 2
        ' entries logged, the label reads "3 de 5". One row can add more than one entry.
        iCantRegXImp = DatosConductor.Items.Count + DatosVehiculo.Items.Count
        LResultadosIden.Text = "Identificadores Importados: " & (iCantRegXImp - CResultadosIden.Items.Count).ToString & _
            " de " & iCantRegXImp.ToString & " totales"
        ' Drivers imported are the grid rows minus the messages in CResultadosCond. For example, 4
        ' rows with 1 message give "3 de 4". The "option not enabled" notices count as failures
        ' too.
        LResultadosCond.Text = "Conductores Importados: " & (DatosConductor.Items.Count - CResultadosCond.Items.Count).ToString & _
            " de " & DatosConductor.Items.Count.ToString
        LResultadosVehi.Text = "Vehiculos Importados: " & (DatosVehiculo.Items.Count - CResultadosVehi.Items.Count).ToString & _
            " de " & DatosVehiculo.Items.Count.ToString
        ' Hiding Finalizar after the results are shown stops the same rows from being submitted
        ' again from this panel.
        BtnFinalizar.Visible = False
    End Sub

    ''' <summary>
    ''' Leaves the wizard without touching the database.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    ''' <summary>
    ''' Writes the driver and vehicle result messages to a fixed text file under /centro/temporales
    ''' through the late-bound Scripting.FileSystemObject. It then emits a script that opens the
    ''' file through wfm.dll. Write errors are swallowed, and the Finally always closes the file and
    ''' sends the script.
    ''' </summary>
    Private Sub BtnBitacora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBitacora.Click
        Dim Traza As String = "/centro/temporales/bitacora_transfiere_depto.txt"
        Dim Bitacora As Object

        Try
            Dim objFileSystem As Object = CreateObject("Scripting.FileSystemObject")
            Bitacora = objFileSystem.CreateTextFile(Server.MapPath(Traza))
            Bitacora.writeLine("Conductores")
            Dim i As Integer
            For i = 0 To CResultadosCond.Items.Count - 1
                Bitacora.writeLine(CResultadosCond.Items(i).Text)
            Next
            ' A blank line separates the driver section from the vehicle section.
            Bitacora.writeLine()
            Bitacora.writeLine("Vehiculos")
            For i = 0 To CResultadosVehi.Items.Count - 1
                Bitacora.writeLine(CResultadosVehi.Items(i).Text)
            Next
        Catch
        Finally
            Bitacora.close()
            ' The physical path goes into the URL with backslashes turned into slashes. For
            ' example, D:\web\centro\temporales\bitacora_transfiere_depto.txt becomes
            ' D:/web/centro/temporales/bitacora_transfiere_depto.txt.
            Response.Write("<script>window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & Replace(Server.MapPath(Traza), "\", "/") & "');</script>")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the choice made after a duplicate department is found. Option 1 appends a numeric
    ''' suffix that gives a description not yet used by this company. Option 2 removes that suffix
    ''' and keeps the existing department. Option 3 leaves the page. The string value is compared
    ''' with the integer cases.
    ''' </summary>
    Protected Sub RadioAccionRealizar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAccionRealizar.SelectedIndexChanged
        Select Case RadioAccionRealizar.SelectedItem.Value
            Case 1
                ' Options 1 and 2 both re-enable Finalizar, which VerificarDepto had disabled.
                BtnFinalizar.Enabled = True
                Dim Conn As SqlClient.SqlConnection = Nothing
                Dim cmd As New SqlClient.SqlCommand 'Creamos el Objeto Comando
                Dim rs As SqlClient.SqlDataReader = Nothing
                Dim sqlstr As String = ""
                Dim StrConn As String = Application("Conexion")
                Dim ValidoDesp As Boolean = False

                'Creamos la conexión con la Base de Datos
                Try
                    Conn = New SqlClient.SqlConnection(StrConn)
                    Conn.Open()
                    cmd.Connection = Conn
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                    ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                End Try

                ' Suffixes are drawn until no department of this company has the description plus
                ' that suffix. For example, "Ventas" with 437 is tried as "Ventas437".
                Do While ValidoDesp = False
                    'Generamos el Número Aleatorio
                    CIDEN.Text = Matematicas.Aleatorio(100, 999)

                    'Verificamos que el Número Aleatorio no exista
                    Try
                        ' The query is built only when LDescripcion is disabled, which is how
                        ' VerificarDepto marks a duplicate.
                        If LDescripcion.Enabled = False Then
                            cmd.Parameters.Clear()
                            sqlstr = "Select NumDepto From TDeptos Where Descripcion = @Descripcion" & _
                            " and NumEmpresa = @NumEmpresa"
                            ' CIDEN holds the value from Matematicas.Aleatorio(100, 999). Option 2
                            ' removes exactly three characters, so it relies on this suffix having
                            ' three characters.
                            cmd.Parameters.AddWithValue("@Descripcion", LDescripcion.Text.Trim & CIDEN.Text)
                            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.SelectedItem.Value.ToString)
                        End If
                        cmd.CommandText = sqlstr
                        rs = cmd.ExecuteReader
                        If rs.Read Then
                            ValidoDesp = False
                        Else
                            ValidoDesp = True
                        End If
                        rs.Close()
                    Catch
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + _
                            Codificar.QuitarCambioDeLinea(Err.Description, sqlstr))
                    End Try
                Loop

                'Cerramos la conexión a la base de datos
                Conn.close()
                Conn = Nothing
                '------------------------------------------------------
                'Agregamos el Número Aleatorio a la Descripción
                If LDescripcion.Enabled = False Then
                    ' The suffix is appended once, after a free value has been found. Choosing
                    ' option 1 again without option 2 in between adds another suffix to the text
                    ' that already has one.
                    LDescripcion.Text = LDescripcion.Text.Trim & CIDEN.Text
                End If
            Case 2
                '<-------La Opción de Actualizar toda la Información-------->
                If CIDEN.Text <> "" Then
                    If LDescripcion.Enabled = False Then
                        ' Drops the last three characters, so "Ventas437" becomes "Ventas" again.
                        ' This only happens when CIDEN shows that a suffix was added.
                        LDescripcion.Text = Left(LDescripcion.Text.Trim, (LDescripcion.Text.Length - 3))
                    End If
                    ' Clearing CIDEN stops a second choice of option 2 from cutting more
                    ' characters.
                    CIDEN.Text = ""
                End If
                BtnFinalizar.Enabled = True
            ' Option 3 redirects to selvoto.aspx and imports nothing.
            Case 3
                '<-------La Opción de No Actualizar toda la Información-------->
                Response.Redirect("/centro/selvoto.aspx")
        End Select
    End Sub
End Class
