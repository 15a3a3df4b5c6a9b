Imports System.data
Imports System.Data.SqlClient

Partial Class exportar_depto2
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

	''' <summary>
	''' Runs before Page_Load and only calls InitializeComponent, which is empty, so it adds nothing
	''' to the page state the later handlers use.
	''' </summary>
	Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
		'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
		'No la modifique con el editor de código.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Runs on every request, first load or postback. It validates the session identity and checks
	''' permissions before any data is touched. On first load it fills the company list. On a
	''' postback it starts the transfer only when the form field hid_f is "1". Page_Load runs before
	''' control change and click handlers, so on such a postback Transferir works with the label
	''' values restored from view state, not with values those handlers would set later.
	''' </summary>
	Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Declared here because the IsPostBack branch opens and closes its own connection; Conn is
		' not shared with the other methods.
		Dim Conn As SqlClient.SqlConnection
		Dim strSQL As String

		' Any exception from the identity helpers sends the user to the error page with code 1100,
		' so no later step runs for an unidentified session.
		Try
			' The result of Identificador.ObtenerCadenaLID for the client's REMOTE_ADDR is kept in
			' session state for later requests.
			Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
			' The previous session value and the posted idenvalidar2 are both passed in, and the
			' result replaces Session("idenvalidar"), which the permission check below reads.
			Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
			' Copies the session value into the page control idenvalidar, so the rendered page
			' carries the current value.
			idenvalidar.value = Session("idenvalidar")
		Catch
			Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
		End Try

        '******************Checar Permiso*******************************
        Dim miPermiso As ClassSelvoto
        ' A new ClassSelvoto is made on every request; after a successful check it also supplies
        ' SobreNombre and NumUsuario for this page.
        miPermiso = New ClassSelvoto
        ' The returned code picks the outcome: 0 goes to the error page with the database and
        ' server names, -1 and 2 go to selvoto.aspx with three session messages, and 1 lets the
        ' page continue. Any other value matches no Case and the page continues without filling
        ' LUsuario or CNumUsuario.
        Select Case miPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 95)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case Is = -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Importar Empresa"
                Session("mensaje3") = "Opcion: Transferir Deptos"""
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            ' CNumUsuario.Text set here is later written to TBitacora as @NumUsuario by
            ' Transferir, so a transfer depends on this branch having run on the first load.
            Case 1
                LUsuario.Text = miPermiso.SobreNombre
                CNumUsuario.Text = miPermiso.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select
        '****************************************************************

		If Not Page.IsPostBack Then
			'************************Variables de CBClientes*************
            Dim CBEmpresas As SqlClient.SqlDataAdapter
            Dim DSEmpresas As DataSet
			'************************************************************
			Dim ConsultaCBEmpresas As String = Application("Conexion")
			Dim Cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
			Try
				Conn = New SqlClient.SqlConnection(ConsultaCBEmpresas)
				Conn.Open()
				Cmd.Connection = Conn
			Catch
				Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
			End Try
			Try
                ' Lists only companies with NumEmpresa above 0, RazonSocial not 'BORRADO.', at
                ' least one row in TDeptos, and at least one driver or vehicle whose Identificador
                ' is not '0000000000000000'. Once Transferir has set a company's identifiers to
                ' that string, the company no longer meets this filter on a fresh load.
                strSQL = "Select NumEmpresa, RazonSocial From TEmpresas Where NumEmpresa > 0 " & _
                "and  RazonSocial <> 'BORRADO.' " & _
                "and (Select Count (*) From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) > 0 " & _
                "and (((Select Count (*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa and Identificador <> '0000000000000000') > 0) or ((Select Count (*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa and Identificador <> '0000000000000000') > 0))  " & _
                "Order By RazonSocial"
				CBEmpresas = New SqlClient.SqlDataAdapter(strSQL, Conn)
                DSEmpresas = New DataSet()
                ' The table name "TEmpresas" given to Fill must match the name read back from
                ' DSEmpresas.Tables two lines below.
                CBEmpresas.Fill(DSEmpresas, "TEmpresas")
                EmpresaOrigen.DataTextField = "RazonSocial"
                ' The value field is NumEmpresa, so SelectedItem.Value is the key that every later
                ' query binds to @NumEmpresa.
                EmpresaOrigen.DataValueField = "NumEmpresa"
                EmpresaOrigen.DataSource = DSEmpresas.Tables("TEmpresas").DefaultView
                EmpresaOrigen.DataBind()
                ' Adds an empty first entry so that no company is selected at first. Transferir
                ' later returns the list to index 0.
                EmpresaOrigen.Items.Insert(0, "")
			Catch
				Response.Redirect(Application("PaginaError") + "?back=-1&err=30&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
			Finally
                Conn.Close()
			End Try
		Else
            '**************************************************************
            ' Revisar si el Usuario presionó el Botón
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                Transferir()
            End If
            '**************************************************************
        End If
	End Sub

    ''' <summary>
    ''' Loads the chosen company's details into the labels and rebinds both grids. These label texts
    ''' are exactly what Transferir writes into the export file, and CSiglas also names that file,
    ''' so a company must be selected here before a transfer.
    ''' </summary>
    Private Sub EmpresaOrigen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmpresaOrigen.SelectedIndexChanged
        Dim strSQL As String
        Dim Conn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        Dim ConsultaCBEmpresas As String = Application("Conexion")
        '************************************************************
        Dim objResultado As SqlClient.SqlDataReader
        Try
            Conn = New SqlClient.SqlConnection(ConsultaCBEmpresas)
            Conn.Open()
            cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            '*****CONSULTA PARA  SACAR DATOS DE LA EMPRESA QUE SELECCIONE **************************************************************************************
            strSQL = "Select *, " & _
                    "TipoEmpresaA=(Select Descripcion From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa)," & _
                    "EstadoO=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado)," & _
                    "EstadoOperR=(Select Descripcion From TTEstadoOperEmpresas Where EstadoOperEmpresas = TEmpresas.EstadoOper)," & _
                    "TipoEmpresa=(Select Descripcion From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa)," & _
                    "NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa)," & _
                    "NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa)," & _
                    "EstadoOper=(Select Descripcion From TTEstadoOperEmpresas Where EstadoOperEmpresas = TEmpresas.EstadoOper) " & _
                    "From TEmpresas Where NumEmpresa = @NumEmpresa"
            ' The value is passed as a parameter, not concatenated into the SQL text.
            cmd.Parameters.AddWithValue("@NumEmpresa", EmpresaOrigen.SelectedItem.Value)
            cmd.CommandText = strSQL
            objResultado = cmd.ExecuteReader
            ' If no row matches, the method returns before the grids are rebound, so labels and
            ' grids keep what they showed for the previous selection.
            If Not objResultado.Read() Then
                objResultado.Close()
                Exit Sub
            End If
            ' CSiglas keeps a second copy of Siglas because Transferir trims it to build the
            ' export file name.
            CSiglas.Text = objResultado("Siglas")
            LRazonSocial.Text = objResultado("RazonSocial")
            LSiglas.Text = objResultado("Siglas")
            LDireccion.Text = objResultado("Direccion")
            LCiudad.Text = objResultado("Ciudad")
            LColonia.Text = objResultado("Colonia")
            LCodigoPostal.Text = objResultado("CodigoPostal")
            LRFC.Text = objResultado("RFC")
            LCURP.Text = objResultado("CURP")
            LTelefono.Text = objResultado("Telefono")
            LFax.Text = objResultado("Fax")
            LCodAccesoRem.Text = objResultado("CodAccesoRem")
            ' Rounds to two decimals for display, e.g. 1234.567 becomes 1234.57. The rounded text
            ' is what gets exported.
            LCreditoMaximo.Text = Math.Round(objResultado("CreditoMaximo"), 2)
            LNumeroCuenta.Text = objResultado("NumeroCuenta")
            ' A NULL DiasCreditoFact cannot convert to String and throws. This inner Try catches
            ' that and shows "0" instead of failing the whole load. The other columns have no such
            ' guard, so a NULL in them reaches the outer Catch and the error page.
            Try
                LDiasCreditoFact.Text = objResultado("DiasCreditoFact")
            Catch
                LDiasCreditoFact.Text = "0"
            End Try
            Try
                LNumFactVencidas.Text = objResultado("NumFactVencidas")
            Catch
                LNumFactVencidas.Text = "0"
            End Try
            LEstado.Text = objResultado("EstadoO")
            LTipoEmpresa.Text = objResultado("TipoEmpresaA")
            ' ToString is used so the count can be joined with the suffix, e.g. 7 becomes "7
            ' Conductores".
            LNumConductores.Text = objResultado("NumConductores").ToString + " Conductores"
            LNumVehiculos.Text = objResultado("NumVehiculos").ToString + " Vehiculos"
            LEstadoOper.Text = objResultado("EstadoOperR")
            ' The reader is closed before the Finally closes the connection.
            objResultado.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        Finally
            Conn.Close()
        End Try

        ' Both grids go back to page 0 because the new company may have fewer rows. A DataGrid
        ' whose CurrentPageIndex is beyond its page count raises an error on DataBind.
        DatosConductores.CurrentPageIndex = 0
        DatosVehiculos.CurrentPageIndex = 0
        DoDataBindCond()
        DoDataBindVehi()
        ' The grids are made visible again because Transferir hides them after a transfer.
        DatosConductores.Visible = True
        DatosVehiculos.Visible = True
    End Sub

    ''' <summary>
    ''' Does the same page reset and rebind as the end of EmpresaOrigen_SelectedIndexChanged,
    ''' without reloading the company labels. It has no Handles clause in this class.
    ''' </summary>
    Private Sub DeptoOrigen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DatosConductores.CurrentPageIndex = 0
        DatosVehiculos.CurrentPageIndex = 0
        DoDataBindCond()
        DoDataBindVehi()
        DatosConductores.Visible = True
        DatosVehiculos.Visible = True
    End Sub

    ''' <summary>
    ''' Called on company change, on grid paging and from DeptoOrigen_SelectedIndexChanged. It
    ''' queries again each time and keeps no data between requests, so it needs EmpresaOrigen to
    ''' still hold a selection.
    ''' </summary>
    Protected Sub DoDataBindCond()

        Dim DAConductores As SqlClient.SqlDataAdapter
        Dim ADSConductores As DataSet
        Dim strSQL As String
        Dim Conn As SqlClient.SqlConnection
        Dim ConsultaCBEmpresas As String = Application("Conexion")
        '************************************************************
        Try
            Conn = New SqlClient.SqlConnection(ConsultaCBEmpresas)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' The inner join drops drivers whose NumDepto has no match in TDeptos. Drivers with
            ' the all-zero identifier are left out, so after a transfer without "Seguir
            ' Utilizando" the grid shows no rows for that company.
            strSQL = "Select Nombre, SobreNombre, Departamento = TDeptos.Descripcion From TConductores, TDeptos Where TConductores.NumDepto = TDeptos.NumDepto and TConductores.NumEmpresa = @NumEmpresa and Identificador <> '0000000000000000'  Order By Nombre"
            DAConductores = New SqlClient.SqlDataAdapter(strSQL, Conn)
            DAConductores.SelectCommand.Parameters.AddWithValue("@NumEmpresa", EmpresaOrigen.SelectedItem.Value)
            ADSConductores = New DataSet()
            ' Fill opens nothing itself here because Conn is already open, and the Finally still
            ' closes it on success or failure.
            DAConductores.Fill(ADSConductores, "TConductores")
            DatosConductores.DataSource = ADSConductores.Tables("TConductores").DefaultView
            DatosConductores.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=32&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works like DoDataBindCond for TVehiculos, with its own error code 33. Descripcion is aliased
    ''' explicitly because both joined tables have a Descripcion column.
    ''' </summary>
    Protected Sub DoDataBindVehi()
        Dim DAVehiculos As SqlClient.SqlDataAdapter
        Dim ADSVehiculos As DataSet
        Dim strSQL As String
        Dim Conn As SqlClient.SqlConnection
        Dim ConsultaCBEmpresas As String = Application("Conexion")
        '************************************************************
        Try
            Conn = New SqlClient.SqlConnection(ConsultaCBEmpresas)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            strSQL = "Select Descripcion = TVehiculos.Descripcion, Placas, Departamento = TDeptos.Descripcion From TVehiculos, TDeptos Where TVehiculos.NumDepto = TDeptos.NumDepto and TVehiculos.NumEmpresa = @NumEmpresa and Identificador <> '0000000000000000'  Order By Descripcion"
            DAVehiculos = New SqlClient.SqlDataAdapter(strSQL, Conn)
            DAVehiculos.SelectCommand.Parameters.AddWithValue("@NumEmpresa", EmpresaOrigen.SelectedItem.Value)
            ADSVehiculos = New DataSet()
            DAVehiculos.Fill(ADSVehiculos, "TVehiculos")
            DatosVehiculos.DataSource = ADSVehiculos.Tables("TVehiculos").DefaultView
            DatosVehiculos.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=33&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        Finally
            Conn.Close()
        End Try
    End Sub

	Private Sub DatosConductores_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosConductores.PageIndexChanged
		' The new index must be set before rebinding. Without it the grid would render the old
		' page again.
		DatosConductores.CurrentPageIndex = e.NewPageIndex
		DoDataBindCond()
	End Sub

	Private Sub DatosVehiculos_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVehiculos.PageIndexChanged
		DatosVehiculos.CurrentPageIndex = e.NewPageIndex
		DoDataBindVehi()
    End Sub

    ''' <summary>
    ''' Does not transfer anything itself. It passes a confirmation text and the field name hid_f to
    ''' Mensaje.confirm, and the transfer only runs on a later postback where Page_Load finds hid_f
    ''' equal to "1". When ChkSeguirUtilizando is unchecked, the text also warns that the drivers
    ''' and vehicles will be cut off.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        '**************************************************************************
        ' Pregunta de confirmar si realmente quiere hacer la transferencia o si se arrepiente
        If ChkSeguirUtilizando.Checked = True Then
            Mensaje.confirm("Estas Seguro de hacer la Transferencia?", "hid_f")
        Else
            Mensaje.confirm("Estas Seguro de hacer la Transferencia?\n\nNo esta Seleccionada la Opcion Seguir Utilizando esta Empresa.\nLos Conductores y Vehiculos NO podran cargar en el Centro Selvoto", "hid_f")
        End If
        '**************************************************************************

    End Sub

    ''' <summary>
    ''' Runs four steps on one connection and one transaction: write the export file, optionally
    ''' clear the identifiers, optionally zero the company's identifiers, and log to TBitacora. It
    ''' then commits. The text file lives outside the database transaction, so a rollback does not
    ''' undo writing it. Every failure rolls back, closes and redirects. Response.Redirect ends the
    ''' request, so later steps do not run after a failure.
    ''' </summary>
    Protected Sub Transferir()
        Dim Conn As SqlClient.SqlConnection
        Dim miTrans As SqlClient.SqlTransaction
        Dim strSQL As String
        ' This one SqlCommand is reused for every statement. Its parameters build up across steps,
        ' which is why @NumEmpresa is added only once.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        Dim ConsultaCBEmpresas As String = Application("Conexion")
        Dim archivo As String
        ' Builds a virtual path from the trimmed siglas, e.g. CSiglas " ABC " gives
        ' "/centro/temporales/ABC.txt".
        archivo = "/centro/temporales/" & Trim(CSiglas.Text) & ".txt"

        '************************************************************
        Dim objResultado As SqlClient.SqlDataReader
        Try
            Conn = New SqlClient.SqlConnection(ConsultaCBEmpresas)
            Conn.Open()
            ' Every later command must carry this transaction. SqlClient rejects a command with no
            ' Transaction on a connection that has a pending local transaction.
            miTrans = Conn.BeginTransaction("BajaProducto")
            cmd.Connection = Conn
            cmd.Transaction = miTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        '*********************** 1. INICIA EL PROCESO DE EXPORTACION DE DATOS ******************************************************************
        Dim fileSystemObject As Object
        Dim tf As Object
        Try
            ' FileSystemObject is created through COM and called late-bound through Object, so
            ' calls like writeLine and close are resolved at run time.
            fileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The base folder gets a trailing separator so the StartsWith test below compares
            ' whole folder names. Without it, a sibling folder such as "temporales2" would also
            ' match "temporales".
            Dim rutaBase As String = System.IO.Path.GetFullPath(Server.MapPath("/centro/temporales/"))
            If Not rutaBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                rutaBase = rutaBase & System.IO.Path.DirectorySeparatorChar
            End If
            Dim rutaArchivo As String = System.IO.Path.GetFullPath(Server.MapPath(archivo))
            ' Both paths are made absolute, so siglas containing ".." or other separators that
            ' resolve outside the base folder throw here. That sends control to the Catch, which
            ' rolls back and redirects with code 1103.
            If Not rutaArchivo.StartsWith(rutaBase, StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Siglas invalidas para el nombre del archivo")
            End If
            tf = fileSystemObject.CreateTextFile(rutaArchivo)
            '********Exportar los Detalles de la empresa**********************************************
            tf.writeLine("RAZONSOCIAL:" + LRazonSocial.Text)
            tf.writeLine("SIGLAS:" + LSiglas.Text)
            tf.writeLine("DIRECCION:" + LDireccion.Text)
            tf.writeLine("CIUDAD:" + LCiudad.Text)
            tf.writeLine("COLONIA:" + LColonia.Text)
            tf.writeLine("CODIGOPOSTAL:" + LCodigoPostal.Text)
            tf.writeLine("RFC:" + LRFC.Text)
            tf.writeLine("CURP:" + LCURP.Text)
            tf.writeLine("TELEFONO:" + LTelefono.Text)
            tf.writeLine("FAX:" + LFax.Text)
            tf.writeLine("CODACCESOREM:" + LCodAccesoRem.Text)
            tf.writeLine("CREDITOMAXIMO:" + LCreditoMaximo.Text)
            tf.writeLine("NUMEROCUENTA:" + LNumeroCuenta.Text)
            tf.writeLine("DIASCREDITOFACT:" + LDiasCreditoFact.Text)
            tf.writeLine("NUMFACTVENCIDAS:" + LNumFactVencidas.Text)
            tf.writeLine("ESTADO:" + LEstado.Text)
            tf.writeLine("TIPOEMPRESA:" + LTipoEmpresa.Text)
            tf.writeLine("ESTADOOPER:" + LEstadoOper.Text)
            ' This "Conductores" line and the "Vehiculos" line below mark the start of each
            ' section of comma-separated rows.
            tf.writeLine("Conductores")

            '******************************* PARTE DE CONDUCTORES **********************************
            cmd.Parameters.AddWithValue("@NumEmpresa", EmpresaOrigen.SelectedItem.Value)
            ' Each driver becomes a single string column: fields joined by commas, text cut with
            ' SubString (e.g. Nombre to 30 characters), numbers padded by Str to the given width,
            ' and FechaCaducidad formatted with style 105 (dd-mm-yyyy) in a Char(20). The query
            ' returns only drivers that still have a non-zero identifier.
            strSQL = "Set DateFormat dmy " & _
                "Select 	SubString(Identificador,1,16)+','+ " & _
                "Str((Select Firma From TIdentificadores Where Identificador = TConductores.Identificador))+','+ " & _
                "SubString(TDeptos.Descripcion,1,40)+','+ " & _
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
                "dbo.ProductosAutorizados(NumConductor, 'c') As Conductor From TConductores, TDeptos Where TConductores.NumDepto = TDeptos.NumDepto and  " & _
                "TConductores.NumEmpresa=@NumEmpresa and Identificador <> '0000000000000000'"
            cmd.CommandText = strSQL
            ' Each ExecuteReader on this connection needs the previous reader closed first, which
            ' the Close after each loop ensures.
            objResultado = cmd.ExecuteReader()
            While objResultado.Read()
                tf.writeLine(objResultado("Conductor"))
            End While
            objResultado.Close()

            ' A blank line separates the driver rows from the vehicle section.
            tf.writeLine()
            tf.writeLine("Vehiculos")
            ' Uses the same field layout as the driver query, except that the vehicle Descripcion
            ' and Placas (10 characters) replace Nombre and SobreNombre, and ProductosAutorizados
            ' is called with 'v' and NumVehiculo.
            strSQL = "Set DateFormat dmy " & _
                "Select 	SubString(Identificador,1,16)+','+ " & _
                "Str((Select Firma From TIdentificadores Where Identificador = TVehiculos.Identificador))+','+ " & _
                "SubString(TDeptos.Descripcion,1,40)+','+ " & _
                "SubString(TVehiculos.Descripcion,1,30)+','+ " & _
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
                "dbo.ProductosAutorizados(NumVehiculo, 'v') As Vehiculo From TVehiculos, TDeptos Where TVehiculos.NumDepto = TDeptos.NumDepto and  " & _
                "TVehiculos.NumEmpresa=@NumEmpresa and Identificador <> '0000000000000000'"
            cmd.CommandText = strSQL
            objResultado = cmd.ExecuteReader()
            While objResultado.Read()
                tf.writeLine(objResultado("Vehiculo"))
            End While
            objResultado.Close()
            ' The file is closed before any database change, so it is complete even if a later
            ' step fails.
            tf.close()
        Catch
            ' Nothing has changed in the database at this point, so the rollback only ends the
            ' open transaction. The file is closed only if CreateTextFile got far enough to return
            ' it.
            miTrans.Rollback()
            If tf IsNot Nothing Then tf.close()
            Conn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1103&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        End Try
        '*********************** 2. "QUITA" LOS IDENTIFICADORES  ******************************************************************
        If ChkSeguirUtilizando.Checked <> True Then
            ' Only when ChkSeguirUtilizando is unchecked. It must run before step 3, because step
            ' 3 overwrites the identifiers these subqueries look up, and after that they would
            ' match no rows.
            Try
                strSQL = "Update TIdentificadores " & _
                         "Set TLocalizacionID = 0 " & _
                            "Where Identificador in " & _
                                "(Select Identificador " & _
                                "From TConductores " & _
                                "Where NumEmpresa=@NumEmpresa and Identificador <> '0000000000000000')" & _
                        "Update TIdentificadores " & _
                        "set TLocalizacionID = 0 " & _
                            "Where Identificador in " & _
                                "(Select Identificador " & _
                                "From TVehiculos " & _
                                "Where NumEmpresa=@NumEmpresa and Identificador <> '0000000000000000')"
                ' Both UPDATE statements run in one batch through the same command and
                ' transaction, so they succeed or fail together.
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Catch
                miTrans.Rollback()
                Conn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
            End Try
        '*********************** 3. ACTULIZA IDENTIFICADOR "00000000..." A LOS CONDUCTORES ******************************************************** 
            Try
                ' Sets every driver and vehicle of the company to the all-zero identifier. Those
                ' rows then drop out of the grids, the export queries and the company list filter.
                strSQL = "Update TConductores set Identificador = '0000000000000000' Where NumEmpresa=@NumEmpresa  " & _
                            "Update TVehiculos set Identificador = '0000000000000000' Where NumEmpresa=@NumEmpresa"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Catch
                miTrans.Rollback()
                Conn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=400&ref=Movimientos de los Conductores del Departamento&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
            End Try
        End If
        '*********************** 4. REGISTRA LA TRANSFERENCIA EN LA BITACORA  *****************************************************************
        Try
            ' Runs whether or not the checkbox was checked, so every completed transfer leaves one
            ' log row in the same transaction.
            strSQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) " & _
                        "Values (@NumUsuario,@NumEmpresa,@Descripcion)"
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' Keeps at most 46 characters of the company name, so the description is at most 12 +
            ' 46 = 58 characters including the "Transf Emp: " prefix.
            cmd.Parameters.AddWithValue("@Descripcion", "Transf Emp: " & Left(EmpresaOrigen.SelectedItem.Text, 46))
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch
            miTrans.Rollback()
            Conn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Transferencia de Departamento&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        End Try
        Try
            ' Only the commit makes steps 2 to 4 permanent. Until then, any earlier redirect has
            ' rolled them back.
            miTrans.Commit()
        Catch
            miTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=500&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        Finally
            ' The Finally closes the connection and writes a script that opens the export file
            ' through wfm.dll. The physical path's backslashes become forward slashes, e.g.
            ' C:\web\centro\temporales\ABC.txt becomes C:/web/centro/temporales/ABC.txt.
            Conn.Close()
            Response.Write("<script>window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" + Replace(Server.MapPath(archivo), "\", "/") + "');</script>")
        End Try
        'FIN DE TRANSFERENCIAS

        '****** MUESTRA GRIDS EN BLANCO ***************************************************************************************************************************** 

        EmpresaOrigen.SelectedIndex = 0
        ' The grids are hidden and the list goes back to its blank entry. The list items
        ' themselves are not reloaded here, since that only happens on a first load.
        DatosConductores.Visible = False
        DatosVehiculos.Visible = False

    End Sub
End Class
