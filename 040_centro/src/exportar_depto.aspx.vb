''' <summary>
''' Lets a user pick a company and one of its departments, previews that department's drivers and
''' vehicles in two paged grids, then writes them to a comma-separated text file under
''' /centro/temporales and offers that file for download. Page_Load checks the session identifier
''' and a permission on every request, and fills the company and station lists only on the first
''' load. Picking a company fills the department list, and picking a department binds both grids and
''' loads the company's Siglas. Transferir then writes the file and, unless the keep-using box is
''' checked, zeroes the identifiers. It logs the export and commits, all in one transaction.
''' Postbacks pass state through controls: the selected items, CSiglas, CNumUsuario and
''' lblArchivoTXT0, which holds the file name DescargarArchivo later reads back.
''' </summary>
Public Class exportar_depto
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere este método
        'No lo modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included, before the control event handlers, so the
    ''' identifier refresh and permission check always happen before any grid, export or download
    ''' work.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMensaje.Text = ""
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The new identifier is computed from the connection string, the session ID, the
            ' previous session value and the posted idenvalidar2 field. It is kept both in the
            ' session and in the idenvalidar hidden field, so the next post carries it back.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Redirect ends the request, so nothing below runs when the identifier step fails.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Dim Cmd As New SqlClient.SqlCommand
        Dim Cnn As SqlClient.SqlConnection
        Dim Dr As SqlClient.SqlDataReader
        Dim Qy As String

        'Conexion a la Base
        Dim St As String = Application("Conexion")
        Try
            Cnn = New SqlClient.SqlConnection(St)
            Cnn.Open()
            Cmd.Connection = Cnn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'Permisos para Exportar Depto
        Dim ClsPermisos As New ClassSelvoto
        ' Permission 95 is checked for the current identifier. The Concedido case fills LUsuario
        ' and CNumUsuario from the same ClsPermisos instance, and CNumUsuario later becomes
        ' @NumUsuario in the log entry.
        Select Case ClsPermisos.Permiso(Application("Conexion"), Session("idenvalidar"), 95)
            Case 0 'Error
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1 'Denegado
                ' Denied and suspended users get three messages left in the session for
                ' selvoto.asp, then are redirected there with mensaje=1.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Exportar Deptos a Selvoto Red"
                Session("mensaje3") = "Opcion: Transaferir Transferir Deptos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Concedido
                LUsuario.Text = ClsPermisos.SobreNombre
                CNumUsuario.Text = ClsPermisos.NumUsuario
            Case 2 'Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Lists are bound only on the first load, so postbacks keep the user's selection through
        ' view state instead of being reset by a rebind.
        If Not Me.Page.IsPostBack Then
            Try
                ' Lists companies with NumEmpresa above zero, not marked 'BORRADO.', having at
                ' least one department, and having at least one driver or vehicle whose identifier
                ' differs from the all-zero value. For example, a company whose drivers were all
                ' zeroed and that has no vehicles is left out.
                Qy = "Select NumEmpresa, RazonSocial From TEmpresas Where NumEmpresa > 0 and " & _
                     " RazonSocial <> 'BORRADO.' and (Select Count (*) From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) > 0" & _
                     " and (((Select Count (*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa and Identificador <> '0000000000000000') > 0)" & _
                     " or ((Select Count (*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa and Identificador <> '0000000000000000') > 0))" & _
                     " Order By Razonsocial "
                Dim Dta As New SqlClient.SqlDataAdapter(Qy, Cnn)
                Dim Dts As New DataSet
                Dta.Fill(Dts, "TEmpresas")
                Me.EmpresaOrigen.DataTextField = "RazonSocial"
                Me.EmpresaOrigen.DataValueField = "NumEmpresa"
                Me.EmpresaOrigen.DataSource = Dts.Tables("TEmpresas").DefaultView
                Me.EmpresaOrigen.DataBind()
                ' The blank first item means no company starts selected. Transferir later resets
                ' SelectedIndex to 0, which lands on this blank item.
                Me.EmpresaOrigen.Items.Insert(0, "")
            Catch
                ' Unlike the other error redirects, the query text goes along as the second
                ' argument.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=30&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
            End Try
            Try
                ' The station list is bound straight from the open reader. A failure here only
                ' shows a message on the page instead of redirecting.
                Qy = "Select NumEs, RazonSocial From TEstaciones Where Siglas <> 'BORRADO.' and NumEs > 0 Order By RazonSocial"
                Cmd.CommandText = Qy
                Dr = Cmd.ExecuteReader
                Me.CNumEs.DataTextField = "RazonSocial"
                Me.CNumEs.DataValueField = "NumEs"
                Me.CNumEs.DataSource = Dr
                Me.CNumEs.DataBind()
            Catch
                lblMensaje.Text = "No se pudo cargar la lista de estaciones: " & Err.Description
            End Try
        End If
        ' Closing the connection also releases the reader still open from the station list.
        Cnn.Close()

    End Sub

    ''' <summary>
    ''' A new company starts a new export: the download button is hidden, Aceptar is shown again,
    ''' and both grids are hidden because the department list is rebuilt below.
    ''' </summary>
    Private Sub EmpresaOrigen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpresaOrigen.SelectedIndexChanged
        'Oculta boton de descarga

        btnDescargarArchivo.Visible = False
        BtnAceptar.Visible = True

        'Conexion a la Base
        Dim St As String = Application("Conexion")
        Dim Cnn As SqlClient.SqlConnection
        Try
            Cnn = New SqlClient.SqlConnection(St)
            Cnn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim Qy As String
        Try
            'Cargar Combo de Deptos de Origen
            Qy = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa" & _
                 " and ((Select Count (*) From TConductores Where NumDepto = TDeptos.NumDepto and Identificador <> '0000000000000000')>0 " & _
                 "or (Select Count (*) From TVehiculos Where NumDepto = TDeptos.NumDepto and Identificador <> '0000000000000000')>0)"
            Dim Dta As New SqlClient.SqlDataAdapter(Qy, Cnn)
            Dta.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Me.EmpresaOrigen.SelectedItem.Value)
            Dim Dts As New DataSet
            Dta.Fill(Dts, "TDeptos")
            Me.DeptoOrigen.DataTextField = "Descripcion"
            Me.DeptoOrigen.DataValueField = "NumDepto"
            Me.DeptoOrigen.DataSource = Dts.Tables("TDeptos").DefaultView
            Me.DeptoOrigen.DataBind()
            ' Same blank first item as the company list, which Transferir's reset to index 0
            ' relies on.
            Me.DeptoOrigen.Items.Insert(0, "")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=31&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        End Try
        Cnn.Close()
        Me.DatosConductores.Visible = False
        Me.DatosVehiculos.Visible = False

    End Sub

    ''' <summary>
    ''' Both grids go back to page 0 first, because a page index left from the previous department
    ''' could be beyond the new department's page count.
    ''' </summary>
    Private Sub DeptoOrigen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeptoOrigen.SelectedIndexChanged
        Me.DatosConductores.CurrentPageIndex = 0
        Me.DatosVehiculos.CurrentPageIndex = 0

        DoDataBindCond()
        DoDataBindVehi()

        Me.DatosConductores.Visible = True
        Me.DatosVehiculos.Visible = True

    End Sub

    ''' <summary>
    ''' Opens its own connection each time. It reads the selected company's Siglas into CSiglas,
    ''' then binds the department's drivers. Paging calls this again, so both queries rerun on every
    ''' page change. Transferir builds the file name from CSiglas, so it depends on this having run.
    ''' </summary>
    Protected Sub DoDataBindCond()
        Dim Cmd As New SqlClient.SqlCommand
        Dim Dta As SqlClient.SqlDataAdapter
        Dim Cnn As SqlClient.SqlConnection
        Dim Dts As DataSet
        Dim Dr As SqlClient.SqlDataReader
        Dim Qy As String

        'Conexion a la Base
        Dim St As String = Application("Conexion")
        Try
            Cnn = New SqlClient.SqlConnection(St)
            Cnn.Open()
            Cmd.Connection = Cnn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Qy = "Select Siglas From TEmpresas Where NumEmpresa = @NumEmpresa"
            Cmd.CommandText = Qy
            Cmd.Parameters.AddWithValue("@NumEmpresa", Me.EmpresaOrigen.SelectedItem.Value.ToString)
            Dr = Cmd.ExecuteReader
            ' Any failure in this block, including a company with no row, is swallowed. CSiglas
            ' keeps its previous value and the driver binding goes on.
            Dr.Read()
            Me.CSiglas.Text = Dr("Siglas")
            Dr.Close()
        Catch e As Exception
        End Try

        Try
            ' Filters by department only, and skips drivers whose identifier is the all-zero
            ' value, the same rule the export uses.
            Qy = "Select Nombre, SobreNombre From TConductores Where NumDepto = @NumDepto and Identificador <> '0000000000000000' " & _
                 " Order By Nombre"
            Dta = New SqlClient.SqlDataAdapter(Qy, Cnn)
            Dta.SelectCommand.Parameters.AddWithValue("@NumDepto", Me.DeptoOrigen.SelectedItem.Value)
            Dts = New DataSet
            Dta.Fill(Dts, "TConductores")
            Me.DatosConductores.DataSource = Dts.Tables("TConductores").DefaultView
            Me.DatosConductores.DataBind()
        Catch
            ' The connection is closed here because the redirect ends the request and the Close
            ' below never runs.
            Cnn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=32&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        End Try
        Cnn.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as DoDataBindCond for vehicles, but without the Siglas lookup.
    ''' </summary>
    Protected Sub DoDataBindVehi()
        Dim Dta As SqlClient.SqlDataAdapter
        Dim Cnn As SqlClient.SqlConnection
        Dim Dts As DataSet
        Dim Qy As String

        'Conexion a la Base
        Dim St As String = Application("Conexion")
        Try
            Cnn = New SqlClient.SqlConnection(St)
            Cnn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Qy = "Select Descripcion, Placas From TVehiculos Where NumDepto = @NumDepto and Identificador <> '0000000000000000' " & _
                 " Order By Descripcion"
            Dta = New SqlClient.SqlDataAdapter(Qy, Cnn)
            Dta.SelectCommand.Parameters.AddWithValue("@NumDepto", Me.DeptoOrigen.SelectedItem.Value)
            Dts = New DataSet
            Dta.Fill(Dts, "TVehiculos")
            Me.DatosVehiculos.DataSource = Dts.Tables("TVehiculos").DefaultView
            Me.DatosVehiculos.DataBind()
        Catch
            Cnn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=33&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        End Try
        Cnn.Close()


    End Sub

    ''' <summary>
    ''' Only the paged grid is requeried. The other grid keeps its rows from view state.
    ''' </summary>
    Private Sub DatosConductores_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosConductores.PageIndexChanged
        Me.DatosConductores.CurrentPageIndex = e.NewPageIndex
        DoDataBindCond()
    End Sub

    Private Sub DatosVehiculos_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVehiculos.PageIndexChanged
        Me.DatosVehiculos.CurrentPageIndex = e.NewPageIndex
        DoDataBindVehi()
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' The checkbox decides whether the exported identifiers stay assigned after the export.
        Transferir(Me.ChkSeguirUtilizando.Checked)
    End Sub

    ''' <summary>
    ''' Works in a fixed order: build the file name, open the transaction, write the file from reads
    ''' inside it, zero identifiers if asked, log, then commit. The file is written before any
    ''' update, so when a later step rolls back, the text file already on disk stays there.
    ''' </summary>
    Protected Sub Transferir(ByVal SeguirUtilizando As Boolean)
        Dim Cmd As New SqlClient.SqlCommand
        Dim Qy As String
        Dim Cnn As SqlClient.SqlConnection
        Dim Tr As SqlClient.SqlTransaction

        'Prepara Archivo para exportar.
        Dim nombrearchivo As String
        Dim archivo As String
        Dim archivo0 As String
        Dim Dr As SqlClient.SqlDataReader
        Dim f As Object = Nothing

        Dim St As String = Application("Conexion")

        '***************************************
        ' Construye nombre de archivo a exportar
        '***************************************
        nombrearchivo = NombreArchivoValido(Me.CSiglas.Text.Trim() & "-" & Me.DeptoOrigen.SelectedItem.Text.Trim & ".txt")
        archivo0 = "/centro/temporales/" & nombrearchivo
        archivo = Server.MapPath(archivo0)
        ' lblArchivoTXT0 keeps just the file name, so the download postback can find the file
        ' again after the selections are reset.
        Me.lblArchivoTXT.Text = archivo
        Me.lblArchivoTXT0.Text = nombrearchivo

        Try
            'Conexion a la Base
            Cnn = New SqlClient.SqlConnection(St)
            Cnn.Open()
            ' Every later statement uses the same Cmd, so all of them run in this one transaction.
            Tr = Cnn.BeginTransaction("BajaProducto")
            Cmd.Connection = Cnn
            Cmd.Transaction = Tr
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'Parametros de las consultas
        Cmd.Parameters.AddWithValue("@NumEmpresa", Me.EmpresaOrigen.SelectedItem.Value)
        Cmd.Parameters.AddWithValue("@NumDepto", Me.DeptoOrigen.SelectedItem.Value)
        Cmd.Parameters.AddWithValue("@NumUsuario", Me.CNumUsuario.Text)
        ' "Transf Depto: " is 14 characters, and at most 46 more come from the company name, so
        ' the description is at most 60 characters.
        Cmd.Parameters.AddWithValue("@Descripcion", "Transf Depto: " & Left(Me.EmpresaOrigen.SelectedItem.Text, 46))

        '*************************************************************************
        ' Llena el archivo con los datos del conductor seleccionado en el CheckBox
        '*************************************************************************
        Try
            Dim fso As Object
            ' Crea el objeto FileSystemObject.
            fso = CreateObject("Scripting.FileSystemObject")
            ' Crea el archivo y devuelve un objeto TextStream
            ' para escribir en el archivo.
            f = fso.CreateTextFile(Server.MapPath(archivo0))

            'Cabecera de Archivo 
            Dim Dato As String = Me.CSiglas.Text.Trim() & "-" & Me.DeptoOrigen.SelectedItem.Text.Trim
            ' The header holds the first 40 characters of the Siglas-department label, then the
            ' "Conductores" section title.
            f.writeLine("Departamento:" & Left(Dato, 40))
            f.writeLine("Conductores")
            ' Set DateFormat runs in the same batch as the select. Each driver becomes one
            ' comma-joined string: the first 16 identifier characters, its Firma, then name and
            ' nickname cut to 30 and 15. Numbers go through Str, right-aligned to the given width,
            ' so a CargaMax of 1234.5 becomes "      1235". Style 105 writes the date as
            ' dd-mm-yyyy, padded to 20 characters. Under default settings, a NULL in any part
            ' makes the whole Conductor value NULL.
            Qy = "Set DateFormat dmy " & _
                    "Select " & vbTab & "SubString(Identificador,1,16)+','+ " & _
                            "Str((Select Firma From TIdentificadores Where Identificador = TConductores.Identificador))+','+ " & _
                            "SubString(Nombre,1,30)+','+ " & _
                            "SubString(SobreNombre,1,15)+','+ " & _
                            "Str(CargaMax, 10)+','+ " & _
                            "Str(CreditoMax, 10)+','+ " & _
                            "Str(EstadoOper, 1)+','+ " & _
                            "Str(CargaMaxPeriodo, 10)+','+ " & _
                            "Str(TipoPeriodo, 1)+','+ " & _
                            "Str(SecDespacho, 1)+','+ " & _
                            "Convert(Char(20),FechaCaducidad,105)+','+ " & _
                            "Str(UnidadDeSaldo, 1)+','+ " & _
                            "Str(TipoSaldo, 1)+','+ " & _
                            "SubString(DiasAut, 1, 31)+','+ " & _
                            "SubString(DiasAutSem, 1, 7)+','+ " & _
                            "SubString(HorasAut, 1, 24)+','+ " & _
                            "dbo.ProductosAutorizados(NumConductor, 'c') " & _
                            "As Conductor " & _
                    "From TConductores " & _
                    "Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto and Identificador <> '0000000000000000'"

            Cmd.CommandText = Qy
            Dr = Cmd.ExecuteReader
            ' Writes one line per driver.
            While Dr.Read
                f.writeLine(Dr("Conductor"))
            End While
            Dr.Close()
            ' With no argument, writeLine writes just a line break, leaving a blank line between
            ' the two sections.
            f.writeLine()
            f.writeLine("Vehiculos")
            ' Same layout as drivers, with Descripcion and Placas (30 and 10 characters) in place
            ' of name and nickname, and 'v' passed to ProductosAutorizados.
            Qy = "Set DateFormat dmy " & _
                    "Select " & vbTab & "SubString(Identificador,1,16)+','+ " & _
                            "Str((Select Firma From TIdentificadores Where Identificador = TVehiculos.Identificador))+','+ " & _
                            "SubString(Descripcion,1,30)+','+ " & _
                            "SubString(Placas,1,10)+','+ " & _
                            "Str(CargaMax, 10)+','+ " & _
                            "Str(CreditoMax, 10)+','+ " & _
                            "Str(EstadoOper, 1)+','+ " & _
                            "Str(CargaMaxPeriodo, 10)+','+ " & _
                            "Str(TipoPeriodo, 1)+','+ " & _
                            "Str(SecDespacho, 1)+','+ " & _
                            "Convert(Char(20),FechaCaducidad,105)+','+ " & _
                            "Str(UnidadDeSaldo, 1)+','+ " & _
                            "Str(TipoSaldo, 1)+','+ " & _
                            "SubString(DiasAut, 1, 31)+','+ " & _
                            "SubString(DiasAutSem, 1, 7)+','+ " & _
                            "SubString(HorasAut, 1, 24)+','+ " & _
                            "dbo.ProductosAutorizados(NumVehiculo, 'v') " & _
                            "As Vehiculo " & _
                    "From TVehiculos " & _
                    "Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto and Identificador <> '0000000000000000'"

            Cmd.CommandText = Qy
            Dr = Cmd.ExecuteReader
            While Dr.Read
                f.writeLine(Dr("Vehiculo"))
            End While
            Dr.Close()
            f.close()
        Catch
            ' Nothing has been updated yet, so the rollback only ends the transaction. The partly
            ' written file is closed but stays on disk.
            If Not f Is Nothing Then f.close()
            Tr.Rollback()
            Cnn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1103&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        End Try

        '****************************************************
        ' Actualiza Identificador a ceros de los conductores
        '****************************************************
        If Not SeguirUtilizando Then
            Try
                ' Two UPDATE statements sent as one batch, one for drivers and one for vehicles.
                Qy = "Update TIdentificadores Set TLocalizacionID = 0 Where Identificador in (Select Identificador From TConductores Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto and Identificador <> '0000000000000000')" & _
                     "Update TIdentificadores set TLocalizacionID = 0 Where Identificador in (Select Identificador From TVehiculos Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto and Identificador <> '0000000000000000')"
                Cmd.CommandText = Qy
                Cmd.ExecuteNonQuery()
            Catch
                Tr.Rollback()
                Cnn.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
            End Try
            Try
                ' No identifier filter is used here, so every driver and vehicle in the department
                ' ends up with the all-zero identifier, including ones that already had it.
                Qy = "Update TConductores set Identificador = '0000000000000000' Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto" & _
                     " Update TVehiculos set Identificador = '0000000000000000' Where NumEmpresa=@NumEmpresa and NumDepto=@NumDepto"
                Cmd.CommandText = Qy
                Cmd.ExecuteNonQuery()
            Catch
                Tr.Rollback()
                Cnn.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=400&ref=Movimientos de los Conductores del Departamento&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
            End Try
        End If

        '********************
        '* Registra Bitácora
        '********************
        Try
            ' The log row is written whether or not identifiers were zeroed.
            Qy = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumDepto, Descripcion)" & _
                 " Values (@NumUsuario,@NumEmpresa,@NumDepto,@Descripcion)"
            Cmd.CommandText = Qy
            Cmd.ExecuteNonQuery()
        Catch
            Tr.Rollback()
            Cnn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Transferencia de Departamento&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        End Try

        Try
            ' The commit makes the zeroing and the log entry permanent together. The Finally
            ' closes the connection on both outcomes.
            Tr.Commit()
            Me.lblMensaje.Text = "SE GENERO EL ARCHIVO DEL DEPARTAMENTO SATISFACTORIAMENTE, DESCARGE EL ARCHIVO PRESIONANDO EL BOTON"
        Catch
            Tr.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=500&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Qy))
        Finally
            Cnn.Close()
        End Try

        ' Index 0 is the blank item, so the form clears. Only the download button stays active for
        ' the file just written.
        Me.EmpresaOrigen.SelectedIndex = 0
        Me.DeptoOrigen.SelectedIndex = 0

        Me.DatosConductores.Visible = False
        Me.DatosVehiculos.Visible = False
        Me.BtnAceptar.Visible = False
        Me.btnDescargarArchivo.Visible = True

    End Sub

    Protected Sub DescargarArchivo()

        Dim archivo As String
        Dim archivo0 As String
        ' Applies the same cleaning as when the name was built. The name is already clean, so it
        ' is unchanged and matches the file Transferir wrote.
        archivo0 = NombreArchivoValido(Me.lblArchivoTXT0.Text)
        archivo = Server.MapPath("/centro/temporales/" & archivo0)

        ' Download file  
        Response.Clear()
        ' The octet-stream type and the attachment header make the browser save the file under
        ' archivo0 instead of showing it.
        Response.ContentType = "application/octet-stream"
        Response.AddHeader("Content-Disposition", "attachment; filename=" & archivo0)

        ' Flush sends the headers before the file body. Response.End then stops the page so no
        ' page markup follows the file bytes.
        Response.Flush()
        Response.WriteFile(archivo)
        Response.End()
    End Sub

    Protected Sub btnDescargarArchivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDescargarArchivo.Click
        DescargarArchivo()
    End Sub

    ''' <summary>
    ''' Replaces each character that cannot appear in a file name with '_'. Applying it twice gives
    ''' the same result, which DescargarArchivo relies on.
    ''' </summary>
    Private Function NombreArchivoValido(ByVal nombre As String) As String
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
            nombre = nombre.Replace(c, "_"c)
        Next
        Return nombre
    End Function

End Class
