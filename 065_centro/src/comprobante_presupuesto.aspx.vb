''' <summary>
''' Web Forms page that fills a printable budget-change voucher for one log entry, chosen by the
''' Folio query value. Page_Load opens one connection from the application's connection string and
''' reuses a single command and reader variable for queries run one after another. It looks up the
''' user's nickname, then the log entry joined with its company and a TCentrosSelvoto row, then the
''' driver or vehicle linked to the entry. The connection is closed only after the last query, and
''' the old and new budget amounts are then cut out of the entry's description around the "--&gt;"
''' marker.
''' </summary>
Public Class comprobante_presupuesto
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Labels ending in ES show the TCentrosSelvoto row's data; the unsuffixed ones from
    ''' LRazonSocial to LFax show the company linked to the log entry.
    ''' </summary>
    Protected WithEvents LRazonSocialES As System.Web.UI.WebControls.Label
    Protected WithEvents LDireccionES As System.Web.UI.WebControls.Label
    Protected WithEvents LCiudadES As System.Web.UI.WebControls.Label
    Protected WithEvents LTelefonoES As System.Web.UI.WebControls.Label
    Protected WithEvents LRFCES As System.Web.UI.WebControls.Label
    Protected WithEvents LFaxES As System.Web.UI.WebControls.Label
    Protected WithEvents LTipoMov As System.Web.UI.WebControls.Label
    Protected WithEvents LFecha As System.Web.UI.WebControls.Label
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As System.Web.UI.WebControls.Label
    Protected WithEvents LTelefono As System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As System.Web.UI.WebControls.Label
    Protected WithEvents LFax As System.Web.UI.WebControls.Label
    Protected WithEvents LDatos As System.Web.UI.WebControls.Label
    Protected WithEvents LNombre As System.Web.UI.WebControls.Label
    Protected WithEvents LPlacas As System.Web.UI.WebControls.Label
    Protected WithEvents LFolio As System.Web.UI.WebControls.Label
    Protected WithEvents LDescripcion As System.Web.UI.WebControls.Label
    Protected WithEvents LPresupuestoAnt As System.Web.UI.WebControls.Label
    Protected WithEvents LPresupuesto As System.Web.UI.WebControls.Label
    Protected WithEvents Form1 As System.Web.UI.HtmlControls.HtmlForm

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        '
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Dim Conn As SqlClient.SqlConnection
        Dim Cmd As SqlClient.SqlCommand
        Dim Dr As SqlClient.SqlDataReader
        Dim NumConductor As Integer, NumVehiculo, Len, NumUsuario, Folio, Inicio As Integer
        Dim Sql, Conexion As String
        Dim Aux, A As Array
        Dim pInicio As Integer

        Cmd = New SqlClient.SqlCommand
        Conexion = Application("Conexion")

        ' Request values go through CInt, so a missing one becomes 0 and a non-numeric one raises
        ' an exception that nothing here catches.
        NumUsuario = CInt(Request("NumUsuario"))
        Folio = CInt(Request("Folio"))


        ' A failed open sends the browser to the application's error page with err=0 and the
        ' database and server names in ref; Response.Redirect ends the request, so no later step
        ' runs.
        Try
            Conn = New SqlClient.SqlConnection(Conexion)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + _
            Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' -1 marks a remote caller, shown as REMOTO without any lookup.
        If NumUsuario = -1 Then
            LUsuario.Text = "REMOTO"
        Else
            ' If the user row is missing or the query fails, the empty Catch leaves LUsuario with
            ' its markup text and the page carries on.
            Try
                Sql = "Select SobreNombre From TUsuarios Where NumUsuario = " & NumUsuario.ToString()
                Cmd.CommandText = Sql
                Dr = Cmd.ExecuteReader()
                Dr.Read()
                LUsuario.Text = CStr(Dr("SobreNombre"))
            Catch
            Finally
                If Not Dr Is Nothing Then Dr.Close()
            End Try
        End If

        Try
            ' TCentrosSelvoto has no join condition, so every centre with NumCentro > 0 not marked
            ' 'BORRADO.' pairs with the entry; only the first row read is used.
            Sql = "Select " & vbTab & "NumConductor, NumVehiculo, " & _
                                "TCentrosSelvoto.RazonSocial As RazonSocialES, " & _
                                "TCentrosSelvoto.Siglas As SiglasES, " & _
                                "TCentrosSelvoto.Direccion As DireccionES, " & _
                                "TCentrosSelvoto.Colonia As ColoniaES, " & _
                                "TCentrosSelvoto.Ciudad As CiudadES, " & _
                                "EstadoES=(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), " & _
                                "TCentrosSelvoto.CodigoPostal As CodigoPostalES, " & _
                                "TCentrosSelvoto.RFC As RFCES, " & _
                                "TCentrosSelvoto.Telefono As TelefonoES, " & _
                                "TCentrosSelvoto.Fax As FaxES, " & _
                                "TEmpresas.RazonSocial As RazonSocial, " & _
                                "TEmpresas.Siglas As Siglas, " & _
                                "TEmpresas.Direccion As Direccion, " & _
                                "TEmpresas.Colonia As Colonia, " & _
                                "TEmpresas.Ciudad As Ciudad, " & _
                                "Estado=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado), " & _
                                "TEmpresas.CodigoPostal As CodigoPostal, " & _
                                "TEmpresas.RFC As RFC, " & _
                                "TEmpresas.Telefono As Telefono, " & _
                                "TEmpresas.Fax As Fax, " & _
                                "Descripcion, Fecha " & _
                        "From TBitacora, TEmpresas, TCentrosSelvoto " & _
                        "Where " & vbTab & "TBitacora.NumEmpresa = TEmpresas.NumEmpresa and " & _
                               "TCentrosSelvoto.NumCentro > 0 and " & _
                               "TCentrosSelvoto.Siglas <> 'BORRADO.' and " & _
                                "Folio = " & Folio.ToString()
            Cmd.CommandText = Sql
            Dr = Cmd.ExecuteReader()
            ' The result of Read is not checked: with no matching folio the first column access
            ' throws, and the Catch below redirects with err=-1 and the SQL text.
            Dr.Read()

            LRazonSocialES.Text = Trim(CStr(Dr("RazonSociales"))) & " (" & Trim(CStr(Dr("SiglasES"))) & ")"
            LDireccionES.Text = Trim(CStr(Dr("DireccionES"))) & " Col.:" & Trim(CStr(Dr("ColoniaES")))
            LCiudadES.Text = Trim(CStr(Dr("CiudadES"))) & ", " & Trim(CStr(Dr("EstadoES"))) & " C.P.:" & Trim(CStr(Dr("CodigoPostalES")))
            LTelefonoES.Text = "Tel.:" & Trim(CStr(Dr("TelefonoES")))
            LRFCES.Text = "RFC " & Trim(CStr(Dr("RFCES")))
            LFaxES.Text = "Fax.:" & Trim(CStr(Dr("FaxES")))

            LRazonSocial.Text = Trim(CStr(Dr("RazonSocial"))) & " (" & Trim(CStr(Dr("Siglas"))) & ")"
            LDireccion.Text = Trim(CStr(Dr("Direccion"))) & " Col.:" & Trim(CStr(Dr("Colonia")))
            LCiudad.Text = Trim(CStr(Dr("Ciudad"))) & ", " & Trim(CStr(Dr("Estado"))) & " C.P.:" & Trim(CStr(Dr("CodigoPostal")))
            LTelefono.Text = "Tel.:" & Trim(CStr(Dr("Telefono")))
            LRFC.Text = "RFC " & Trim(CStr(Dr("RFC")))
            LFax.Text = "Fax.:" & Trim(CStr(Dr("Fax")))

            LDescripcion.Text = Trim(CStr(Dr("Descripcion")))
            LFecha.Text = Fechas.FechaHora(CStr(Dr("Fecha")))
            LFolio.Text = Folio.ToString()

            NumConductor = CInt(Dr("NumConductor"))
            NumVehiculo = CInt(Dr("NumVehiculo"))
        Catch
            Conn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            If Not Dr Is Nothing Then Dr.Close()
        End Try

        ' Only one detail query runs. When both numbers are positive, the vehicle query and
        ' captions replace the driver's. The Nombre and Placas aliases let either result fill the
        ' same two labels.
        If NumConductor > 0 Then
            Sql = "Select Nombre, Placas=SobreNombre From TConductores Where NumConductor = " & NumConductor.ToString()
            LDatos.Text = "Datos de el Conductor"
            LNombre.Text = "Nombre:"
            LPlacas.Text = "Sobre Nombre:"
        End If

        If NumVehiculo > 0 Then
            Sql = "Select Nombre=Descripcion, Placas From TVehiculos Where NumVehiculo = " & NumVehiculo.ToString()
            LDatos.Text = "Datos de el Vehiculo"
            LNombre.Text = "Descripcion:"
            LPlacas.Text = "Placas:"
        End If

        ' Any failure here, such as a missing row, is swallowed and leaves only the captions set
        ' above.
        Try
            Cmd.CommandText = Sql
            Dr = Cmd.ExecuteReader()
            Dr.Read()
            LNombre.Text = LNombre.Text + " " + Dr("Nombre")
            LPlacas.Text = LPlacas.Text + " " + Dr("Placas")
        Catch
        Finally
            Dr.Close()
            ' The shared connection is closed here, after the last query that needs it.
            Conn.Close()
        End Try

        ' The description is expected to hold "Presupuesto <old> --> <new>". For "Presupuesto 500
        ' --> 800", Len is 23, pInicio is 1 and Inicio is 17. The old value is Mid from position
        ' 12 for 5 characters, " 500 ". The new one is the last 23 - 20 = 3 characters, "800".
        Len = Strings.Len(LDescripcion.Text)
        Inicio = InStr(LDescripcion.Text, "-->")
        pInicio = InStr(LDescripcion.Text, "Presupuesto")

        Aux = Split(Mid(LDescripcion.Text, Inicio + 3), " ")

        ' 11 is the length of "Presupuesto", so the slice starts just after that word and stops
        ' before "-->". If "-->" is missing or comes before the end of that word, the length is
        ' negative and Mid throws.
        LPresupuestoAnt.Text = Mid(LDescripcion.Text, pInicio + 11, Inicio - (pInicio + 11))

        ' The count Len - (Inicio + 3) starts the slice one character past "-->", which skips the
        ' single space the format puts there.
        LPresupuesto.Text = Microsoft.VisualBasic.Right(LDescripcion.Text, Len.ToString() - (Inicio + 3))
        Aux = Split(Trim(LPresupuesto.Text), " ")
        A = Split(Trim(LPresupuestoAnt.Text), " ")

    End Sub

End Class
